' Builds two disability reports for the local service area from the MySQL tables m_person,
' m_disability and m_home. The first is a per-village summary: ShowData runs a grouped count
' query, and DisplayData fills ListView1 and a report table in dsRpt. The second is a person list:
' ShowData2 builds filters from the check boxes and combos, and DisplayData2 fills ListView2 and
' dsRpt2. Each print button reads Tables(0) of its dataset into the shared
' CurrentReportDataSource, so it is enabled only after a query returns rows. The Load handler must
' run first because it creates the list columns and fills the type and village combos.
Imports System.Globalization
Public Class frmRptDisability

    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Report table for the village summary. It is rebuilt by DisplayData and read by
    ''' cmdPrintReport1_Click as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Report table for the person list. It is rebuilt by DisplayData2 and read by
    ''' cmdPrintReport2_Click as Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and value members are late-bound.
    ''' Both print handlers reuse this one instance and overwrite Name and value before attaching it
    ''' to a new viewer.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""

    Private Sub frmRptDisability_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both print buttons stay disabled until a query has filled the matching dsRpt or dsRpt2
        ' table, because the print handlers index Tables(0) directly.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        With ListView1
            ' The first two columns have width 0. They carry the raw tambon and village codes per
            ' row without showing them, and the visible address text starts in the third column.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("พิการแต่กำเนิด", 100, HorizontalAlignment.Right)
            .Columns.Add("พิการจากการบาดเจ็บ", 100, HorizontalAlignment.Right)
            .Columns.Add("พิการจากโรค", 100, HorizontalAlignment.Right)
            .Columns.Add("การมองเห็น", 100, HorizontalAlignment.Right)
            .Columns.Add("การได้ยิน", 100, HorizontalAlignment.Right)
            .Columns.Add("การเคลื่อนไหว", 100, HorizontalAlignment.Right)
            .Columns.Add("จิตใจ", 100, HorizontalAlignment.Right)
            .Columns.Add("สติปัญญา", 100, HorizontalAlignment.Right)
            .Columns.Add("การเรียนรู้", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID is kept as a hidden zero-width first column, so each item's Text is the record
            ' key while the visible data starts at PID.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("ประเภทความพิการ", 150, HorizontalAlignment.Center)
            .Columns.Add("สาเหตุความพิการ", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่ตรวจพบ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่พิการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Dim ds1 As DataSet
        ' Loads only active disability types (STATUS = '1'). The combo displays "code :
        ' description" and returns the bare code as SelectedValue, which ShowData2 puts into its
        ' DISABTYPE filter.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("DISABTYPE_CODE,CONCAT(DISABTYPE_CODE,' : ',DISABTYPE_DESC) AS DISABTYPE_DESC", _
                                                  "l_disabtype ", _
                                                  " WHERE STATUS = '1' ORDER BY DISABTYPE_CODE")
        ' With no rows, no DataSource is bound and SelectedIndex is never set. The combo stays
        ' empty in that case.
        If ds1.Tables(0).Rows.Count > 0 Then
            With cboDISABTYPE
                .DataSource = ds1.Tables(0)
                .DisplayMember = "DISABTYPE_DESC"
                .ValueMember = "DISABTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If

        Dim dsV As DataSet
        ' The union builds one key per village. Numbered villages use TAMBOL_ID plus VILLAGE. Rows
        ' with VILLAGE = '00' use TAMBOL_ID plus VILLANAME instead, so they stay distinct.
        ' ShowData2 tells the two kinds apart by key length. In MySQL, VILLANAME+0 forces a
        ' numeric sort, so "10" sorts after "9".
        dsV = ClsBusiness.Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00')" & _
                    " UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If dsV.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = dsV.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' The wait cursor covers only the synchronous query and list fill. It is reset as soon as
        ' ShowData returns.
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim ds1 As DataSet
        Dim tmpSQLD As String = ""

        ' The date filter is shared with ShowData2. The picker's formatted year has 543
        ' subtracted, and the rest of the yyyyMMdd text is kept. For example, a formatted 25670115
        ' becomes '20240115', which is then compared against DATE_DETECT. The string comparison
        ' orders dates correctly only because both sides are fixed-width yyyyMMdd digits.
        If chkDiag.Checked = True Then
            tmpSQLD = " AND (DATE_DETECT >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & "' AND DATE_DETECT <=  '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & "' ) "
        Else
            tmpSQLD = ""
        End If

        ' Counts are grouped per service unit and village. Each CASE yields the PID only for one
        ' cause or type code and NULL otherwise, and COUNT(DISTINCT) ignores NULL. Each column
        ' therefore counts distinct persons. A person with several disability rows can appear
        ' under more than one type, so the type columns may add up to more than TAGET. TAMBON is
        ' the concatenated province, district and subdistrict code.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                                        "COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABCAUSE,'') = '1' THEN A.PID END)) AS ABC1," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABCAUSE,'') = '2' THEN A.PID END)) AS ABC2," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABCAUSE,'') = '3' THEN A.PID END)) AS ABC3," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '1' THEN A.PID END)) AS ABT1," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '2' THEN A.PID END)) AS ABT2," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '3' THEN A.PID END)) AS ABT3," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '4' THEN A.PID END)) AS ABT4," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '5' THEN A.PID END)) AS ABT5," & _
                                        "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '6' THEN A.PID END)) AS ABT6", _
                                        "m_person A  JOIN m_disability B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
                                        "WHERE (A.STATUS_AF <> '8') AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & tmpSQLD & "  " & _
                                        " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")

        ' DisplayData is called only when rows exist, so dsRpt gains a new table only in that
        ' branch. With no rows, the list is cleared and printing is disabled, and the previous
        ' dsRpt contents are left as they were.
        If ds1.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds1)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Walks the grouped rows once. For each row it adds a ListView1 item with the resolved address
    ''' and the ten counts, adds the counts to running totals, and copies the same values into a
    ''' parallel string row of dt for the report. After the loop it attaches dt to dsRpt and appends
    ''' a totals row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ArrColors() As String = Nothing
        Dim item As ListViewItem
        Dim Nrow As Integer

        Dim sumT, sumD1, sumD2, sumD3, sumD4, sumD5, sumD6, sumD7, sumD8, sumD9, sumD10 As Integer
        Dim sAddress As String

        sumT = 0 : sumD1 = 0 : sumD2 = 0 : sumD3 = 0 : sumD4 = 0 : sumD5 = 0 : sumD6 = 0 : sumD7 = 0 : sumD8 = 0 : sumD9 = 0 : sumD10 = 0
        Nrow = 0

        sAddress = ""

        ' The report table has sixteen string columns named FIELD1 to FIELD16. The rdlc report
        ' behind cmdPrintReport1 binds to these names, so renaming or reordering them changes what
        ' the report shows.
        Dim dt As New DataTable
        Dim dr2 As DataRow
        dt.Clear()
        Dim ds2Column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim ds2Column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim ds2Column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim ds2Column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim ds2Column5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim ds2Column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim ds2Column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim ds2Column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim ds2Column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim ds2Column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim ds2Column11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim ds2Column12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim ds2Column13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim ds2Column14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim ds2Column15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim ds2Column16 As New DataColumn("FIELD16", Type.GetType("System.String"))

        dt.Columns.Add(ds2Column1)
        dt.Columns.Add(ds2Column2)
        dt.Columns.Add(ds2Column3)
        dt.Columns.Add(ds2Column4)
        dt.Columns.Add(ds2Column5)
        dt.Columns.Add(ds2Column6)
        dt.Columns.Add(ds2Column7)
        dt.Columns.Add(ds2Column8)
        dt.Columns.Add(ds2Column9)
        dt.Columns.Add(ds2Column10)
        dt.Columns.Add(ds2Column11)
        dt.Columns.Add(ds2Column12)
        dt.Columns.Add(ds2Column13)
        dt.Columns.Add(ds2Column14)
        dt.Columns.Add(ds2Column15)
        dt.Columns.Add(ds2Column16)

        Dim tmpMo As String = ""

        Try
            ListView1.Items.Clear()
            ' Rows come in tambon, village order from the query, and the list keeps that order.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Clearing dsRpt before dt is added keeps the new table at index 0, which is where
                ' cmdPrintReport1 reads it.
                dsRpt.Tables.Clear()
                dr2 = dt.NewRow

                tmpMo = i + 1
                item = ListView1.Items.Add(dr("TAMBON"))
                item.SubItems.Add(dr("VILLAGE"))

                ' The tambon code "000000" stands for addresses outside the area and gets a fixed
                ' label instead of a name lookup. Village "00" rows show the tambon name plus
                ' VILLANAME. Numbered villages show the tambon name plus the village number with
                ' leading zeros dropped through CInt, so "03" becomes 3.
                If dr("TAMBON") <> "000000" Then
                    If dr("VILLAGE") = "00" Then
                        sAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " " & dr("VILLANAME")
                        item.SubItems.Add(sAddress)
                    Else
                        sAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                        item.SubItems.Add(sAddress)
                    End If
                Else
                    sAddress = "นอกเขตฯ"
                    item.SubItems.Add(sAddress)
                End If

                ' The counts come back from COUNT, so CInt cannot meet NULL here. The "#,##0"
                ' format adds thousands separators, for example 1234 becomes "1,234".
                item.SubItems.Add(CInt(dr("TAGET")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABC1")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABC2")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABC3")).ToString("#,##0"))

                item.SubItems.Add(CInt(dr("ABT1")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABT2")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABT3")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABT4")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABT5")).ToString("#,##0"))
                item.SubItems.Add(CInt(dr("ABT6")).ToString("#,##0"))


                'แถบสี
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' Running totals use the same CInt values that are displayed, so the totals row
                ' always matches the sum of the visible rows.
                sumT = sumT + CInt(dr("TAGET"))
                sumD1 = sumD1 + CInt(dr("ABC1"))
                sumD2 = sumD2 + CInt(dr("ABC2"))
                sumD3 = sumD3 + CInt(dr("ABC3"))

                sumD4 = sumD4 + CInt(dr("ABT1"))
                sumD5 = sumD5 + CInt(dr("ABT2"))
                sumD6 = sumD6 + CInt(dr("ABT3"))
                sumD7 = sumD7 + CInt(dr("ABT4"))
                sumD8 = sumD8 + CInt(dr("ABT5"))
                sumD9 = sumD9 + CInt(dr("ABT6"))


                ' The service unit name is looked up again for every row and its short prefix is
                ' expanded to the full title. Every report row repeats the same header text.
                dr2("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2("FIELD2") = "รายงานจำนวนผู้พิการจำแนกตามผู้ดูแล"
                ' FIELD3 is the 1-based row sequence, so the first village is "1".
                dr2("FIELD3") = tmpMo
                dr2("FIELD4") = sAddress

                dr2("FIELD7") = dr("ABC1")
                dr2("FIELD8") = dr("ABC2")
                dr2("FIELD9") = dr("ABC3")

                dr2("FIELD10") = dr("ABT1")
                dr2("FIELD11") = dr("ABT2")
                dr2("FIELD12") = dr("ABT3")
                dr2("FIELD13") = dr("ABT4")
                dr2("FIELD14") = dr("ABT5")
                dr2("FIELD15") = dr("ABT6")


                dr2("FIELD16") = dr("TAGET")
                ' FIELD5 and FIELD6 are never assigned, so they stay DBNull in every report row.
                dt.Rows.Add(dr2)

            Next
            ' dt is attached only after the loop completes. If an exception stops the loop, the
            ' message box shows and dsRpt is left with no table from this run.
            dsRpt.Tables.Add(dt)

            ' The totals row is added after the report table is built. It appears only in
            ' ListView1 and not in the printed data, and its hidden code columns are left empty.
            item = ListView1.Items.Add("")
            item.SubItems.Add("")
            item.SubItems.Add("รวม")
            item.SubItems.Add(CInt(sumT).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD1).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD2).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD3).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD4).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD5).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD6).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD7).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD8).ToString("#,##0"))
            item.SubItems.Add(CInt(sumD9).ToString("#,##0"))


        Catch ex As Exception
            ' Any failure is reported with the "Error002" caption. Items added before the failure
            ' stay in ListView1.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowData2()
    End Sub

    Private Sub ShowData2()
        ' The wait cursor is set and reset inside ShowData2 itself, unlike the summary path where
        ' the click handler does this.
        Cursor.Current = Cursors.WaitCursor
        Dim ds12 As DataSet

        Dim tmpSQL1 = ""
        Dim tmpSQLDisabType = ""
        Dim tmpSQLCause = ""


        ' This is the same detect-date conversion as ShowData: the picker year minus 543, followed
        ' by the month and day text.
        If chkDiag.Checked = True Then
            tmpSQL1 = " AND (DATE_DETECT >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & "' AND DATE_DETECT <=  '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) _
                        & "' ) "
        Else
            tmpSQL1 = ""
        End If

        If CheckBox1.Checked = True Then
            ' The filter uses the bound type code from cboDISABTYPE.SelectedValue.
            tmpSQLDisabType = " AND DISABTYPE = '" & cboDISABTYPE.SelectedValue & "' "
        Else
            tmpSQLDisabType = ""
        End If


        If CheckBox2.Checked = True Then
            ' The cause code is taken from the position in ComboBox1: index 0 becomes '1', index 1
            ' becomes '2' and so on. This order must match the codes 1 to 3 decoded in
            ' DisplayData2. With nothing selected, the index -1 gives '0', and no rows match.
            tmpSQLCause = " AND IFNULL(DISABCAUSE,'') = '" & ComboBox1.SelectedIndex + 1 & "' "
        Else
            tmpSQLCause = ""
        End If

        ' Printing is disabled before the query, so a failed or empty search cannot print the
        ' previous result.
        cmdPrintReport2.Enabled = False

        Dim tmpSQLVillage = ""
        Dim tmpSQLVillage2 = ""


        If chkVill.Checked = True Then
            ' Keys longer than four characters are taken as tambon plus VILLANAME, which come from
            ' the VILLAGE = '00' half of the union in Load. Shorter keys are matched against
            ' tambon plus VILLAGE. For example, a key of "0103" has four characters and takes the
            ' VILLAGE branch.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                tmpSQLVillage = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
                tmpSQLVillage2 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue & "'"
            Else
                tmpSQLVillage = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
                tmpSQLVillage2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"
            End If

        Else
            tmpSQLVillage = ""
            tmpSQLVillage2 = ""

        End If


        ' The query starts from the disability records (A) and joins person (B) and home (C).
        ' A.STATUS_AF is aliased STATUS_AF_X so it can be read separately from the person's
        ' STATUS_AF. Results are ordered newest detection first, then by name.
        ds12 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.VILLANAME,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DISABID," &
                                                     "DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE",
                                                     "m_disability A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) ",
                                                     "WHERE A.STATUS_AF <> '8' " & tmpSQLVillage & tmpSQL1 & tmpSQLDisabType & tmpSQLCause & "  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') ORDER BY DATE_DETECT DESC,NAME,LNAME ")

        If ds12.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds12)
            ' The label shows the number of returned rows, for example "1,234" for 1234 records.
            Label17.Text = "จำนวน " & ds12.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Turns each person row into a ListView2 item and a parallel report row in dt. It decodes the
    ''' CID and names through ModEnCrypt.Decode, computes the age from BIRTH, resolves the address
    ''' and type by lookup, and maps the cause codes to text. Dates stored as yyyyMMdd are re-parsed
    ''' after a +543 year shift so they display in the current culture. Finally dt is attached to
    ''' dsRpt2 for cmdPrintReport2.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ArrColors() As String = Nothing
        Dim item2 As ListViewItem
        Dim sCID As String
        Dim sFullName As String
        Dim sPrename As String = ""
        Dim sType As String
        Dim sDetect, sDisab, sAddress As String
        Dim sCause As String
        Dim sAge As String
        Dim sSex As String = ""

        ' The report table has twenty string columns, FIELD1 to FIELD20, and the rdlc behind
        ' cmdPrintReport2 binds to these names. Only some of them are filled below.
        Dim dt As New DataTable
        Dim dr2 As DataRow
        dt.Clear()
        Dim ds2Column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim ds2Column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim ds2Column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim ds2Column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim ds2Column5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim ds2Column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim ds2Column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim ds2Column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim ds2Column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim ds2Column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim ds2Column11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim ds2Column12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim ds2Column13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim ds2Column14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim ds2Column15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim ds2Column16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim ds2Column17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim ds2Column18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim ds2Column19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim ds2Column20 As New DataColumn("FIELD20", Type.GetType("System.String"))

        dt.Columns.Add(ds2Column1)
        dt.Columns.Add(ds2Column2)
        dt.Columns.Add(ds2Column3)
        dt.Columns.Add(ds2Column4)
        dt.Columns.Add(ds2Column5)
        dt.Columns.Add(ds2Column6)
        dt.Columns.Add(ds2Column7)
        dt.Columns.Add(ds2Column8)
        dt.Columns.Add(ds2Column9)
        dt.Columns.Add(ds2Column10)
        dt.Columns.Add(ds2Column11)
        dt.Columns.Add(ds2Column12)
        dt.Columns.Add(ds2Column13)
        dt.Columns.Add(ds2Column14)
        dt.Columns.Add(ds2Column15)
        dt.Columns.Add(ds2Column16)
        dt.Columns.Add(ds2Column17)
        dt.Columns.Add(ds2Column18)
        dt.Columns.Add(ds2Column19)
        dt.Columns.Add(ds2Column20)

        sFullName = "" : sAge = "" : sAddress = "" : sCID = "" : sType = "" : sDetect = "" : sDisab = "" : sCause = ""

        Dim sDateRwUp As String = ""
        Dim dDateRwUp As Date = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while many items are added. EndUpdate comes after
            ' the loop.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                ' Clearing dsRpt2 keeps the table added after the loop at index 0, where
                ' cmdPrintReport2 reads it.
                dsRpt2.Tables.Clear()
                dr2 = dt.NewRow

                If Not IsDBNull(dr.Item("ROWID")) Then
                    item2 = ListView2.Items.Add(dr("ROWID"))
                Else
                    item2 = ListView1.Items.Add("")
                End If


                If Not IsDBNull(dr.Item("PID")) Then
                    item2.SubItems.Add(dr("PID"))
                Else
                    item2.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("HN")) Then
                    item2.SubItems.Add(dr("HN"))
                Else
                    item2.SubItems.Add("-")
                End If

                ' The CID is stored encoded and is decoded twice, once for display and once for
                ' the report. If decoding throws, the list shows an error text and the report gets
                ' an empty CID.
                If Not IsDBNull(dr.Item("CID")) Then
                    Try
                        item2.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        sCID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        item2.SubItems.Add("ข้อมูลผิดพลาด")
                        sCID = ""
                    End Try
                Else
                    item2.SubItems.Add("-")
                    sCID = ""
                End If

                If Not IsDBNull(dr.Item("PRENAME")) Then
                    ' The title code is turned into text by lookup and is joined directly in front
                    ' of the decoded first name.
                    sPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                'ชื่อ-นามสกุล
                Try
                    ' If decoding NAME or LNAME throws, the whole name cell becomes the error text
                    ' and the report name is empty.
                    item2.SubItems.Add(sPrename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    sFullName = sPrename & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    item2.SubItems.Add("ข้อมูลผิดพลาด")
                    sFullName = ""
                End Try

                If IsDBNull(dr.Item("BIRTH")) Then
                    item2.SubItems.Add("")
                    item2.SubItems.Add("")
                Else
                    ' The stored BIRTH is treated as yyyyMMdd. Its first four characters get 543
                    ' added through numeric conversion: "19900515" becomes 2533 followed by
                    ' "0515", giving "25330515". That text is then parsed with CurrentCulture, so
                    ' the result is the intended date only when the culture's calendar counts
                    ' years 543 ahead of the stored ones.
                    Dim sbirth As String = (dr.Item("BIRTH").ToString.Substring(0, 4) + 543) & dr.Item("BIRTH").ToString.Substring(4, 4)
                    Dim dbirth As Date = DateTime.ParseExact(sbirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                    ' The date is shown only when ModEnCrypt.CheckDate returns True for its
                    ' dd/MM/yyyy text. Otherwise the birth and age cells are blank.
                    If ModEnCrypt.CheckDate(dbirth.ToString("dd/MM/yyyy")) = True Then

                        Dim s_Age As Date = DateTime.ParseExact(sbirth, "yyyyMMdd", CultureInfo.CurrentCulture)

                        Dim s_DateAge As New DateTime
                        Dim pYear, pMonth, pDay As Integer
                        Dim sAge2 As String = Nothing
                        pYear = 0 : pMonth = 0 : pDay = 0
                        ' The age is taken from the elapsed time since birth, turned into a
                        ' DateTime that counts from 1 January of year 1, with 1 subtracted from
                        ' each part. For example, 400 days gives 5 February of year 2, which reads
                        ' as 1 year, 1 month and 4 days. A birth date on or after now shows an
                        ' error text instead.
                        If s_Age < DateTime.Now Then
                            Dim span As TimeSpan = DateTime.Now - s_Age
                            s_DateAge = New DateTime(span.Ticks)
                            pYear = s_DateAge.Year - 1
                            pMonth = s_DateAge.Month - 1
                            pDay = s_DateAge.Day - 1
                            sAge2 = pYear.ToString + " ปี " + pMonth.ToString + " เดือน " + pDay.ToString + " วัน "

                            ' The report gets only the whole years, as text.
                            sAge = s_DateAge.Year - 1
                        Else
                            sAge2 = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        item2.SubItems.Add(DateTime.ParseExact(sbirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item2.SubItems.Add(sAge2)
                    Else
                        item2.SubItems.Add("")
                        item2.SubItems.Add("")
                    End If
                End If

                ' The address is looked up by PID twice, once for the list and once for the
                ' report.
                item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))
                sAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))

                If Not IsDBNull(dr.Item("DISABTYPE")) Then
                    sType = ClsBusiness.Lc_Business.SELECT_NAME_DISABTYPE(dr("DISABTYPE"))
                    item2.SubItems.Add(sType)
                Else
                    item2.SubItems.Add("")
                    sType = ""
                End If

                If Not IsDBNull(dr.Item("DISABCAUSE")) Then

                    ' Causes 1 to 3 map to the same three texts used as column headers in
                    ' ListView1. Any other code shows blank.
                    Select Case dr.Item("DISABCAUSE")
                        Case "1"
                            item2.SubItems.Add("พิการแต่กำเนิด")
                            sCause = "พิการแต่กำเนิด"
                        Case "2"
                            item2.SubItems.Add("พิการจากการบาดเจ็บ")
                            sCause = "พิการจากการบาดเจ็บ"
                        Case "3"
                            item2.SubItems.Add("พิการจากโรค")
                            sCause = "พิการจากโรค"
                        Case Else
                            item2.SubItems.Add("")
                            sCause = ""
                    End Select
                Else
                    item2.SubItems.Add("")
                    sCause = ""
                End If

                ' Empty and NULL dates are both shown as blank. A non-empty value that fails
                ' ParseExact throws and falls to the outer catch. Only after it passes CheckDate
                ' is it re-parsed with the +543 shift for display.
                If Not IsDBNull(dr.Item("DATE_DETECT")) Then
                    If dr.Item("DATE_DETECT") <> "" Then
                        Dim dateDetect = DateTime.ParseExact(dr.Item("DATE_DETECT"), "yyyyMMdd", CultureInfo.CurrentCulture)
                        If ModEnCrypt.CheckDate(dateDetect.ToString("dd/MM/yyyy")) = True Then
                            Dim sDetectx As Date = DateTime.ParseExact((dr.Item("DATE_DETECT").ToString.Substring(0, 4) + 543) & dr.Item("DATE_DETECT").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                            sDetect = sDetectx.ToString("d MMM yyyy")
                            item2.SubItems.Add(sDetect)
                        Else
                            item2.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            sDetect = ""
                        End If
                    Else
                        item2.SubItems.Add("")
                        sDetect = ""
                    End If
                Else
                    item2.SubItems.Add("")
                    sDetect = ""
                End If

                ' DATE_DISAB goes through the same steps as DATE_DETECT: blank when empty, an
                ' error text when CheckDate rejects it, and otherwise the year-shifted display
                ' form.
                If Not IsDBNull(dr.Item("DATE_DISAB")) Then
                    If dr.Item("DATE_DISAB") <> "" Then
                        Dim dateDisab = DateTime.ParseExact(dr.Item("DATE_DISAB"), "yyyyMMdd", CultureInfo.CurrentCulture)
                        If ModEnCrypt.CheckDate(dateDisab.ToString("dd/MM/yyyy")) = True Then
                            Dim sDisabx As Date = DateTime.ParseExact((dr.Item("DATE_DISAB").ToString.Substring(0, 4) + 543) & dr.Item("DATE_DISAB").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                            sDisab = sDisabx.ToString("d MMM yyyy")
                            item2.SubItems.Add(sDisab)
                        Else

                            item2.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            sDisab = ""
                        End If
                    Else
                        item2.SubItems.Add("")
                        sDisab = ""
                    End If
                Else
                    item2.SubItems.Add("")
                    sDisab = ""
                End If

                If Not IsDBNull(dr.Item("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is read as a 14-digit yyyyMMddHHmmss. The year gets +543, and
                        ' Substring(4, 10) keeps the MMddHHmmss part. A shorter or unparsable
                        ' value is caught and shows blank.
                        Dim d_update As Date = DateTime.ParseExact((dr.Item("D_UPDATE").ToString.Substring(0, 4) + 543) & dr.Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
                        item2.SubItems.Add(d_update.ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        item2.SubItems.Add("")
                    End Try

                    item2.SubItems.Add("")

                Else
                    item2.SubItems.Add("")

                End If

                ' The colour rules run in order and each one overwrites the last. Even rows get
                ' MintCream first, then TYPEAREA "4" sets pink, then a disability record STATUS_AF
                ' of "0" sets orange, which wins when more than one applies.
                If item2.Index Mod 2 = 0 Then
                    item2.BackColor = System.Drawing.Color.MintCream
                End If

                If Not IsDBNull(dr.Item("TYPEAREA")) Then
                    If dr.Item("TYPEAREA") = "4" Then
                        item2.BackColor = System.Drawing.Color.LightPink
                    End If
                End If

                If Not IsDBNull(dr.Item("STATUS_AF_X")) Then
                    If dr.Item("STATUS_AF_X") = "0" Then
                        item2.BackColor = System.Drawing.Color.Orange
                    End If
                End If


                ' The header text uses ModVariable.vHname directly with its short prefix expanded.
                ' The summary report looks the name up by code instead.
                dr2("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr2("FIELD2") = dr("HN")
                dr2("FIELD3") = "รายชื่อผู้พิการที่ลงทะเบียน"
                dr2("FIELD4") = sFullName
                dr2("FIELD5") = sCID
                dr2("FIELD6") = dr("PID")
                dr2("FIELD7") = sAge
                dr2("FIELD8") = sAddress
                dr2("FIELD9") = sType
                dr2("FIELD10") = sDisab
                dr2("FIELD11") = sDetect
                dr2("FIELD13") = sCause
                dt.Rows.Add(dr2)

            Next
            ListView2.EndUpdate()
            ' dt is attached only after all rows succeed. If the loop throws, the message box
            ' shows and dsRpt2 has no table from this run.
            dsRpt2.Tables.Add(dt)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        ' A new viewer form is created for each click. The rdlc file is loaded from the Reports
        ' folder under the application's startup directory.
        Dim fView As New frmReportView

        Dim rptParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        fView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDisabilityName2.rdlc"
        fView.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name defined inside the rdlc. Both reports
        ' are bound under "DataSet20F".
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        fView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the viewer is set up but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            fView.ShowDialog()
        End If
    End Sub

    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim fView As New frmReportView

        Dim rptParam As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        ' This is the same setup as the person-list print, but it points at the summary rdlc and
        ' binds the table built by DisplayData.
        fView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDisability1.rdlc"
        fView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        fView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            fView.ShowDialog()
        End If
    End Sub

    Private Sub cmdGIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGIS.Click
        ' Opens the GIS view as a modal dialog. Nothing from this form's queries or filters is
        ' passed to it.
        Dim fr As New frmDisability_GIS
        fr.ShowDialog()

    End Sub
End Class
