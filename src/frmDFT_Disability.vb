''' <summary>
''' Shows disability counts grouped by care provider and a detailed register of disabled persons for
''' one chosen provider, and prints either view as a local report. On load the grids get their
''' columns and the type and provider combos are bound. cmdProcess runs an aggregate query and
''' passes it to DisplayData, which fills ListView1 and builds dsRpt. Picking a provider in
''' cboPROVIDER sets txtPROVIDER and fills cboVHID. Button1 then calls ShowData2, which builds a
''' filtered query and passes it to DisplayData2 to fill ListView2 and dsRpt2. Each print button is
''' enabled only after its dataset has been filled, and both print buttons reuse
''' CurrentReportDataSource.
''' </summary>
Public Class frmDFT_Disability
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the one summary table for report 1. DisplayData replaces it on each run, and
    ''' cmdPrintReport1 reads Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the one detail table for report 2. DisplayData2 replaces it, and cmdPrintReport2 reads
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Receives the provider's person lookup table each time cboPROVIDER_SelectionChangeCommitted
    ''' finds rows.
    ''' </summary>
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is late bound as Object, which is why `.value` below resolves
    ''' at run time. Both print handlers set its Name and value again before adding it to a viewer.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Print buttons start disabled because dsRpt and dsRpt2 have no tables until a query has
    ''' filled them. Tables(0) would fail in the print handlers.
    ''' </summary>
    Private Sub frmDFT_Disability_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        With ListView1
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            ' A width of 0 hides the provider id while keeping it at sub-item index 1 of each row.
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภทบุคลากร", 200, HorizontalAlignment.Left)
            .Columns.Add("ครัวเรือน", 100, HorizontalAlignment.Right)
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
            ' The zero-width first column holds ROWID as the item text, so the record id stays on
            ' the item without being shown.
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
            .Columns.Add("อสม.", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ดูแล", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        'ประเภทความพิการ
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DISABTYPE_CODE,CONCAT(DISABTYPE_CODE,' : ',DISABTYPE_DESC) AS DISABTYPE_DESC", "l_disabtype ", " WHERE STATUS = '1' ORDER BY DISABTYPE_CODE")
        ' With no active types the combo stays unbound. SqlText then turns its Nothing value into
        ' an empty string.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboDISABTYPE
                .DataSource = ds.Tables(0)
                .DisplayMember = "DISABTYPE_DESC"
                .ValueMember = "DISABTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If
        'PROVIDER

        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROVIDER,CONCAT(C.PRENAME,NAME,' ',LNAME) AS PROVIDER_NAME", " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) JOIN l_prename C ON(A.PRENAME = C.PRENAME_CODE) ", " WHERE A.STATUS_AF = '1' GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds2.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Setting the value from code does not raise SelectionChangeCommitted, which fires
                ' only on a user choice. txtPROVIDER therefore stays empty until the user picks a
                ' provider, and Button1 checks for that.
                .SelectedValue = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Builds the per-provider summary. A provider appears only if the joins reach at least one
    ''' active person who has an active disability record.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor


        Dim ds As DataSet

        ' Joins each active provider to its VHID links, then to homes by VHVID, persons and
        ' disability records. Each COUNT(DISTINCT CASE…) has no ELSE, so non-matching rows give
        ' NULL, which COUNT skips. IFNULL turns NULL codes into '', which fall outside every
        ' bucket. Example: one person with two records of types 2 and 4 adds 1 to TAGET, 1 to ABT2
        ' and 1 to ABT4, so the ABT columns can add up to more than TAGET. The condition on
        ' D.STATUS_AF also drops homes that have no person.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PRENAME,A.NAME,A.LNAME,A.PROVIDERTYPE,REGISTERNO,A.PROVIDER,COUNT(DISTINCT(D.HID)) AS HID_COUNT," _
                                      & "COUNT(DISTINCT(D.PID)) AS TAGET," _
                                      & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABCAUSE,'') = '1' THEN D.PID END)) AS ABC1," _
                                      & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABCAUSE,'') = '2' THEN D.PID END)) AS ABC2," _
                                      & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABCAUSE,'') = '3' THEN D.PID END)) AS ABC3," _
                                      & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '1' THEN D.PID END)) AS ABT1," _
                                        & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '2' THEN D.PID END)) AS ABT2," _
                                        & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '3' THEN D.PID END)) AS ABT3," _
                                        & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '4' THEN D.PID END)) AS ABT4," _
                                        & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '5' THEN D.PID END)) AS ABT5," _
                                        & "COUNT(DISTINCT(CASE WHEN  IFNULL(DISABTYPE,'') = '6' THEN D.PID END)) AS ABT6",
                                       " m_provider A JOIN  n_vhid B ON(A.PROVIDER = B.PROVIDER) " _
                                       & " JOIN m_home C ON(B.VHID = C.VHVID) LEFT JOIN m_person D ON(C.HID = D.HID) JOIN m_disability E ON(D.PID = E.PID) ",
                                       " WHERE A.STATUS_AF = '1'  " _
                                       & " AND D.STATUS_AF = '1'  " _
                                       & " AND E.STATUS_AF = '1'  " _
                                       & " AND  DISCHARGE = '9' AND TYPEAREA IN('1','3','5')   " _
                                       & " GROUP BY A.PROVIDER ORDER BY A.PROVIDERTYPE  ")

        ' When nothing matches, the grid is cleared and printing is disabled, so a dsRpt left from
        ' an earlier run cannot be printed against the empty grid.
        If ds.Tables(0).Rows.Count > 0 Then
            'ประมวลผลในกริด
            DisplayData(ds)
            cmdPrintReport1.Enabled = True

        Else

            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Writes one ListView1 row and one report row per provider. It keeps running column totals and
    ''' adds a final totals row to the grid only; the report table has no totals row. The caller
    ''' passes only datasets with at least one row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim p As String() = Nothing
        Dim ct As String = ""
        Dim cs As String = ""
        Dim cu As String = ""
        Dim cr As String = ""
        Dim cn As String = ""
        Dim cp As String = ""
        Dim co As String = ""
        Dim cq As String = ""

        ' All 16 report columns are strings, so the numeric counts assigned below are stored as
        ' text.
        Dim dtt As New DataTable()
        dtt.Clear()
        Dim dcol1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dcol2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))

        Dim dcol3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dcol4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dcol5 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim dcol6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dcol7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dcol8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dcol9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))

        Dim dcol10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim dcol11 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim dcol12 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim dcol13 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim dcol14 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim dcol15 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim dcol16 As New DataColumn("FIELD16", System.Type.GetType("System.String"))
        dtt.Columns.Add(dcol1)
        dtt.Columns.Add(dcol2)
        dtt.Columns.Add(dcol3)
        dtt.Columns.Add(dcol4)
        dtt.Columns.Add(dcol5)
        dtt.Columns.Add(dcol6)
        dtt.Columns.Add(dcol7)
        dtt.Columns.Add(dcol8)
        dtt.Columns.Add(dcol9)
        dtt.Columns.Add(dcol10)

        dtt.Columns.Add(dcol11)
        dtt.Columns.Add(dcol12)
        dtt.Columns.Add(dcol13)
        dtt.Columns.Add(dcol14)
        dtt.Columns.Add(dcol15)
        dtt.Columns.Add(dcol16)

        ' Running totals: i1 for TAGET, i2–i4 for ABC1–ABC3, i5–i10 for ABT1–ABT6, and hid for
        ' HID_COUNT. They feed the totals row after the loop.
        Dim i1 As Integer = 0
        Dim i2 As Integer = 0
        Dim i3 As Integer = 0
        Dim i4 As Integer = 0
        Dim i5 As Integer = 0
        Dim i6 As Integer = 0

        Dim i7 As Integer = 0
        Dim i8 As Integer = 0
        Dim i9 As Integer = 0
        Dim i10 As Integer = 0

        Dim hid As Integer = 0
        Dim ab1 As Integer = 0


        Try
            ListView1.Items.Clear()
            With ListView1
                .BeginUpdate()
                For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    With ds.Tables(0).Rows(j)
                        ' The 1-based sequence number is shown in the first column and also stored
                        ' in FIELD3.
                        cs = CInt(j + 1).ToString
                        Dim li As ListViewItem = ListView1.Items.Add(cs)
                        If Not IsDBNull(.Item("PROVIDER")) Then
                            li.SubItems.Add(.Item("PROVIDER"))
                        Else
                            li.SubItems.Add("")
                        End If

                        ' ct starts empty and is reassigned only when PRENAME is present. A row
                        ' with a null PRENAME reuses the previous row's prefix.
                        If Not IsDBNull(.Item("PRENAME")) Then
                            ct = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                        End If
                        li.SubItems.Add(ct & .Item("NAME") & " " & .Item("LNAME"))

                        If Not IsDBNull(.Item("PROVIDERTYPE")) Then
                            cu = ClsBusiness.Lc_Business.SELECT_PROVIDERTYPE(.Item("PROVIDERTYPE"))
                            li.SubItems.Add(cu)
                        Else
                            li.SubItems.Add("-")
                        End If
                        ' Counts are formatted with a thousands separator, for example 1234
                        ' becomes "1,234". CInt throws on DBNull, which the Catch below reports.
                        li.SubItems.Add(CInt(.Item("HID_COUNT")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("TAGET")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABC1")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABC2")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABC3")).ToString("#,##0"))

                        li.SubItems.Add(CInt(.Item("ABT1")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABT2")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABT3")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABT4")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABT5")).ToString("#,##0"))
                        li.SubItems.Add(CInt(.Item("ABT6")).ToString("#,##0"))


                        ' Stripes the rows with even indexes 0, 2, 4…, so the first, third and
                        ' fifth providers get the tinted background.
                        If li.Index Mod 2 = 0 Then
                            li.BackColor = Color.MintCream
                        End If

                        i1 = i1 + CInt(.Item("TAGET"))
                        i2 = i2 + CInt(.Item("ABC1"))
                        i3 = i3 + CInt(.Item("ABC2"))
                        i4 = i4 + CInt(.Item("ABC3"))
                        i5 = i5 + CInt(.Item("ABT1"))
                        i6 = i6 + CInt(.Item("ABT2"))
                        i7 = i7 + CInt(.Item("ABT3"))
                        i8 = i8 + CInt(.Item("ABT4"))
                        i9 = i9 + CInt(.Item("ABT5"))
                        i10 = i10 + CInt(.Item("ABT6"))
                        hid = hid + CInt(.Item("HID_COUNT"))
                        '----------------------------------- Datasets for report --------------------------------------
                        dsRpt.Tables.Clear()
                        Dim dr As DataRow
                        dr = dtt.NewRow()

                        ' The header and title are repeated on every row because the report takes
                        ' all of its text from the row data.
                        dr("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                        dr("FIELD2") = "รายงานจำนวนผู้พิการจำแนกตามผู้ดูแล"
                        dr("FIELD3") = cs 'ลำดับ
                        ' FIELD4 receives the same name text as the grid's name column.
                        dr("FIELD4") = ct & .Item("NAME") & " " & .Item("LNAME")
                        dr("FIELD5") = cu
                        dr("FIELD6") = .Item("HID_COUNT")
                        dr("FIELD7") = .Item("ABC1")
                        dr("FIELD8") = .Item("ABC2")
                        dr("FIELD9") = .Item("ABC3")

                        dr("FIELD10") = .Item("ABT1")
                        dr("FIELD11") = .Item("ABT2")
                        dr("FIELD12") = .Item("ABT3")

                        dr("FIELD13") = .Item("ABT4")
                        dr("FIELD14") = .Item("ABT5")
                        dr("FIELD15") = .Item("ABT6")
                        ' The person count TAGET goes last, in FIELD16, after the type counts,
                        ' rather than next to the household count.
                        dr("FIELD16") = .Item("TAGET")
                        dtt.Rows.Add(dr)
                    End With


                Next
                ' Added only once the loop is done, so dsRpt holds exactly one fully built table.
                dsRpt.Tables.Add(dtt)

                .EndUpdate()
                ' The totals row puts its label in the type column. hid goes under households, i1
                ' under persons, i2–i4 under causes and i5–i10 under types, matching the column
                ' order set in Load.
                Dim li2 As ListViewItem = ListView1.Items.Add("")
                li2.SubItems.Add("")
                li2.SubItems.Add("")
                li2.SubItems.Add("รวม")
                li2.SubItems.Add(hid.ToString("#,##0"))
                li2.SubItems.Add(i1.ToString("#,##0"))
                li2.SubItems.Add(i2.ToString("#,##0"))
                li2.SubItems.Add(i3.ToString("#,##0"))
                li2.SubItems.Add(i4.ToString("#,##0"))
                li2.SubItems.Add(i5.ToString("#,##0"))
                li2.SubItems.Add(i6.ToString("#,##0"))
                li2.SubItems.Add(i7.ToString("#,##0"))
                li2.SubItems.Add(i8.ToString("#,##0"))
                li2.SubItems.Add(i9.ToString("#,##0"))
                li2.SubItems.Add(i10.ToString("#,##0"))
            End With

        Catch ex As Exception
            ' Any failure in the loop stops filling at that row and leaves the rows already added
            ' in the grid.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen provider id into txtPROVIDER, which Button1 requires and ShowData2 filters
    ''' on. It then reloads cboVHID with the persons linked to that provider.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        ' Joining m_person to n_vhid on A.PID = C.VHID lists the VHID persons themselves. GROUP BY
        ' PID removes the duplicates that the LEFT JOIN to their homes can create.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID) JOIN  n_vhid C ON(A.PID = C.VHID)   " _
                                                      , "WHERE C.PROVIDER = '" & SqlText(cboPROVIDER.SelectedValue) & "' GROUP BY PID ORDER BY NAME, LNAME ")
        Dim ct As String = ""

        ' Two-column lookup table: FIELD1 is the display name and FIELD2 is the PID used as the
        ' combo value.
        Dim dtt As New DataTable()
        dtt.Clear()
        Dim dcol1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dcol2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))

        dtt.Columns.Add(dcol1)
        dtt.Columns.Add(dcol2)


        If ds2.Tables(0).Rows.Count > 0 Then
            For j As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                With ds2.Tables(0).Rows(j)
                    Dim dr As DataRow
                    dr = dtt.NewRow()

                    ' NAME and LNAME are passed through ModEnCrypt.Decode before display, and the
                    ' prefix text is looked up from the PRENAME code.
                    dr("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME")) & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                    dr("FIELD2") = .Item("PID")

                    dtt.Rows.Add(dr)
                End With

            Next
            ' Only a filled table is kept in dsRpt3. The combo below is bound to dtt whether or
            ' not it has rows.
            dsRpt3.Tables.Add(dtt)
        End If

        ' --------------------------------- LOOK UP------------------------------------
        With cboVHID
            ' The PID stored as FIELD2 is the value that ShowData2 compares with D.VHID when
            ' chkVHID is ticked.
            .DataSource = dtt
            .DisplayMember = "FIELD1"
            .ValueMember = "FIELD2"
            .SelectedIndex = 0
        End With


        ' --------------------------------- LOOK UP------------------------------------

    End Sub

    ''' <summary>
    ''' txtPROVIDER is set only by a user choice in cboPROVIDER, so this check stops a query with an
    ''' empty provider.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If txtPROVIDER.Text = "" Then
            MessageBox.Show("เลือกผู้ให้ผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Call ShowData2()
        End If

    End Sub
    ''' <summary>
    ''' Assembles optional filters from the three check boxes, runs the detail query for the
    ''' provider in txtPROVIDER, and hands the rows to DisplayData2.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim WHICH_TYPE As String = ""
        Dim WHICH_TYPE2 As String = ""
        Dim WHICH_TYPE3 As String = ""
        Dim WHICH_VHID As String = ""
        ' Each fragment starts with " AND " and is empty when its box is unticked. Any combination
        ' of fragments can therefore be chained after the fixed first condition.
        If chkVHID.Checked = True Then
            WHICH_VHID = " AND D.VHID = '" & SqlText(cboVHID.SelectedValue) & "'"
        Else
            WHICH_VHID = ""
        End If
        If CheckBox1.Checked = True Then
            WHICH_TYPE = " AND DISABTYPE = '" & SqlText(cboDISABTYPE.SelectedValue) & "' "
        Else
            WHICH_TYPE = ""
        End If
        If CheckBox2.Checked = True Then
            ' The selected index maps to a cause code: + binds tighter than &, so index 0 gives
            ' '1', index 1 gives '2' and index 2 gives '3'. These are the codes that DisplayData2
            ' names and the summary counts as ABC1–ABC3. With no selection, index -1 gives '0'.
            WHICH_TYPE2 = " AND IFNULL(DISABCAUSE,'') = '" & ComboBox1.SelectedIndex + 1 & "' "
        Else
            WHICH_TYPE2 = ""
        End If


        ' Disabled before querying and re-enabled only when rows come back, so dsRpt2 is never
        ' printed for a failed or empty search.
        cmdPrintReport2.Enabled = False
        ' Starts from disability records whose STATUS_AF is not '8', then joins person, home and
        ' the home's VHID link. It keeps rows whose link belongs to the provider in txtPROVIDER,
        ' which is escaped in the same way as SqlText. Newest detection date comes first, then
        ' name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DISABID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,C.VHVID,IFNULL(CARE_GIVER,'') AS CARE_GIVER" _
                                       , "m_disability A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) JOIN n_vhid D ON(C.VHVID = D.VHID) " _
                                       , "WHERE A.STATUS_AF <> '8' " & WHICH_VHID & WHICH_TYPE3 & WHICH_TYPE & WHICH_TYPE2 & "  AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND D.PROVIDER = '" & txtPROVIDER.Text.Replace("\", "\\").Replace("'", "''") & "' " _
                                       & "ORDER BY DATE_DETECT DESC,NAME,LNAME ")


        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' The row count uses a thousands separator, for example 1500 rows gives "1,500".
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True

        Else
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        ' Restored here because the wait cursor was set at the start of this method.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes one ListView2 row and one report row per record. It decodes protected fields,
    ''' converts stored dates to display dates with a year offset, works out the age text, and puts
    ''' the finished table into dsRpt2.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmpPid As String = ""
        Dim p As String() = Nothing
        Dim tmpPrename As String = ""
        Dim tmpType As String = ""
        Dim tmpCurrDate As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)

        ' The variable names run one ahead of the column names (dcol3 is "FIELD2", up to dcol21 as
        ' "FIELD20"). Only the string names matter to the report, and only FIELD1 to FIELD13 are
        ' filled below.
        Dim dtt As New DataTable()
        dtt.Clear()
        Dim dcol1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))

        Dim dcol3 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dcol4 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dcol5 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dcol6 As New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim dcol7 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dcol8 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dcol9 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dcol10 As New DataColumn("FIELD9", System.Type.GetType("System.String"))

        Dim dcol11 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim dcol12 As New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim dcol13 As New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim dcol14 As New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim dcol15 As New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim dcol16 As New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim dcol17 As New DataColumn("FIELD16", System.Type.GetType("System.String"))
        Dim dcol18 As New DataColumn("FIELD17", System.Type.GetType("System.String"))
        Dim dcol19 As New DataColumn("FIELD18", System.Type.GetType("System.String"))
        Dim dcol20 As New DataColumn("FIELD19", System.Type.GetType("System.String"))

        Dim dcol21 As New DataColumn("FIELD20", System.Type.GetType("System.String"))

        dtt.Columns.Add(dcol1)
        dtt.Columns.Add(dcol3)
        dtt.Columns.Add(dcol4)
        dtt.Columns.Add(dcol5)
        dtt.Columns.Add(dcol6)
        dtt.Columns.Add(dcol7)
        dtt.Columns.Add(dcol8)
        dtt.Columns.Add(dcol9)
        dtt.Columns.Add(dcol10)
        dtt.Columns.Add(dcol11)

        dtt.Columns.Add(dcol12)
        dtt.Columns.Add(dcol13)
        dtt.Columns.Add(dcol14)
        dtt.Columns.Add(dcol15)
        dtt.Columns.Add(dcol16)
        dtt.Columns.Add(dcol17)
        dtt.Columns.Add(dcol18)
        dtt.Columns.Add(dcol19)
        dtt.Columns.Add(dcol20)
        dtt.Columns.Add(dcol21)

        ' These temporaries are declared outside the loop. Any one not reassigned for a row, such
        ' as tmpYear without a valid past birth date or tmpType2 when DISABCAUSE is null, keeps
        ' the previous row's value.
        Dim tmpName As String = ""
        Dim tmpYear As String = ""
        Dim tmpAddress As String = ""
        Dim tmpCid As String = ""
        Dim tmpType2 As String = ""

        Dim tmpDayDetect As String = ""
        Dim tmpDayDisab As String = ""
        Dim tmpCaer As String = ""


        ' The Try wraps the whole loop, so an exception in any row ends the fill at that row and
        ' shows the message.
        Try
            ListView2.Items.Clear()
            With ListView2
                .BeginUpdate()
                For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    With ds.Tables(0).Rows(j)
                        ' Clears on every row, as in DisplayData, so that the dtt added after the
                        ' loop becomes Tables(0) for cmdPrintReport2.
                        dsRpt2.Tables.Clear()
                        Dim dr As DataRow
                        dr = dtt.NewRow()
                        Dim li As ListViewItem
                        If Not IsDBNull(.Item("ROWID")) Then
                            li = ListView2.Items.Add(.Item("ROWID"))
                        Else
                            li = ListView1.Items.Add("")
                        End If

                        If Not IsDBNull(.Item("PID")) Then
                            li.SubItems.Add(.Item("PID"))
                        Else
                            li.SubItems.Add("-")
                        End If


                        If Not IsDBNull(.Item("HN")) Then
                            li.SubItems.Add(.Item("HN"))
                        Else
                            li.SubItems.Add("-")
                        End If



                        ' If CID cannot be decoded, the cell shows an error text and the report
                        ' gets an empty CID instead of stopping the loop.
                        If Not IsDBNull(.Item("CID")) Then
                            Try
                                li.SubItems.Add(ModEnCrypt.Decode(.Item("CID")))
                                tmpCid = ModEnCrypt.Decode(.Item("CID"))
                            Catch ex As Exception
                                li.SubItems.Add("ข้อมูลผิดพลาด")
                                tmpCid = ""
                            End Try

                        Else
                            li.SubItems.Add("-")
                        End If

                        If Not IsDBNull(.Item("PRENAME")) Then
                            tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                        End If

                        ' The full name is decoded inside its own Try. A decode failure shows the
                        ' error text and leaves tmpName empty for the report.
                        Try
                            li.SubItems.Add(tmpPrename & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME")))
                            tmpName = tmpPrename & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                        Catch ex As Exception
                            li.SubItems.Add("ข้อมูลผิดพลาด")
                            tmpName = ""
                        End Try

                        If IsDBNull(.Item("BIRTH")) Then
                            li.SubItems.Add("")
                        Else
                            ' BIRTH is read as yyyyMMdd, and 543 is added to the year part, the
                            ' offset from Gregorian to Buddhist-era years. Under Option Strict
                            ' Off, string + number adds numerically: "19800512" gives 1980 + 543 =
                            ' 2523, then "2523" & "0512" gives "25230512". ParseExact uses the
                            ' current culture, so that culture's calendar decides how the year is
                            ' read.
                            Dim setDate As String = .Item("BIRTH").ToString.Substring(0, 4) + 543 & .Item("BIRTH").ToString.Substring(4, 4)
                            ' CheckDate receives the parsed date as dd/MM/yyyy. When it returns
                            ' False, the date and age cells are both left blank.
                            If ModEnCrypt.CheckDate(Date.ParseExact(setDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                Dim bdate = Date.ParseExact(setDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                                ''BIRTH
                                ''สมมุติว่า myBirth เป็นวันเดือนปีเกิด key เป็น Date
                                Dim myBirth As DateTime = bdate
                                Dim myYear, myMonth, myDay As Integer
                                myYear = 0
                                myMonth = 0
                                myDay = 0
                                Dim MyAge As String = Nothing

                                ' Subtracting the birth date from now gives a TimeSpan. Building a
                                ' DateTime from its ticks counts from 1 January of year 1, so
                                ' Year-1, Month-1 and Day-1 give the elapsed years, months and
                                ' days. Example: 400 days falls on 5 February of year 2, giving 1
                                ' year, 1 month and 4 days.
                                If (myBirth < DateTime.Now) Then

                                    Dim myTs As TimeSpan = DateTime.Now - myBirth

                                    Dim myDt As DateTime = New DateTime(myTs.Ticks)
                                    myYear = myDt.Year - 1
                                    myMonth = myDt.Month - 1
                                    myDay = myDt.Day - 1

                                    MyAge = myYear.ToString() & " ปี " & myMonth.ToString() & " เดือน " & myDay.ToString() & " วัน "

                                    ' Only the whole-year part is kept for the report's age field,
                                    ' FIELD7.
                                    tmpYear = myDt.Year - 1
                                Else
                                    MyAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If

                                li.SubItems.Add(Date.ParseExact(setDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                                li.SubItems.Add(MyAge)
                            Else
                                li.SubItems.Add("")
                                li.SubItems.Add("")
                            End If

                        End If
                        ' The address is looked up by PID twice: once for the grid and once for
                        ' the report.
                        li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID")))

                        tmpAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))


                        If Not IsDBNull(.Item("DISABTYPE")) Then
                            tmpType = ClsBusiness.Lc_Business.SELECT_NAME_DISABTYPE(.Item("DISABTYPE"))
                            li.SubItems.Add(tmpType)
                        Else
                            li.SubItems.Add("")
                            tmpType = ""
                        End If
                        ''------------------- DISABCAUSE -----------------
                        If Not IsDBNull(.Item("DISABCAUSE")) Then

                            ' Codes 1, 2 and 3 match the ABC1–ABC3 buckets of the summary and the
                            ' ComboBox1 index + 1 filter. Any other code shows blank.
                            Select Case .Item("DISABCAUSE")
                                Case "1"
                                    li.SubItems.Add("พิการแต่กำเนิด")
                                    tmpType2 = "พิการแต่กำเนิด"
                                Case "2"
                                    li.SubItems.Add("พิการจากการบาดเจ็บ")
                                    tmpType2 = "พิการจากการบาดเจ็บ"
                                Case "3"
                                    li.SubItems.Add("พิการจากโรค")
                                    tmpType2 = "พิการจากโรค"
                                Case Else
                                    li.SubItems.Add("")
                                    tmpType2 = ""
                            End Select

                        Else
                            li.SubItems.Add("")

                        End If

                        ''-------------------- DATE_DETECT ----------------
                        If Not IsDBNull(.Item("DATE_DETECT")) Then
                            ' An empty string is shown blank without parsing. Otherwise the stored
                            ' Gregorian yyyyMMdd text is validated first, then rebuilt with the
                            ' +543 year for display, in the same way as BIRTH. A malformed string
                            ' makes ParseExact throw into the outer Catch.
                            If .Item("DATE_DETECT") <> "" Then

                                If ModEnCrypt.CheckDate(Date.ParseExact(.Item("DATE_DETECT"), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                    Dim ss1 = .Item("DATE_DETECT").ToString.Substring(0, 4)
                                    Dim ss2 = ss1 + 543
                                    Dim ss3 = .Item("DATE_DETECT").ToString.Substring(4, 4)
                                    Dim dateDetect = Date.ParseExact(ss2.ToString & ss3.ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                    tmpDayDetect = dateDetect.ToString("d MMM yyyy")
                                    li.SubItems.Add(dateDetect.ToString("d MMM yyyy"))

                                Else
                                    li.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                    tmpDayDetect = ""
                                End If


                            Else
                                li.SubItems.Add("")
                                tmpDayDetect = ""
                            End If

                        Else
                            li.SubItems.Add("")
                            tmpDayDetect = ""
                        End If


                        ' Uses the same empty, check and +543 steps as DATE_DETECT, giving
                        ' tmpDayDisab for the report.
                        If Not IsDBNull(.Item("DATE_DISAB")) Then
                            If .Item("DATE_DISAB") <> "" Then

                                If ModEnCrypt.CheckDate(Date.ParseExact(.Item("DATE_DISAB"), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                                    Dim ss1 = .Item("DATE_DISAB").ToString.Substring(0, 4)
                                    Dim ss2 = ss1 + 543
                                    Dim ss3 = .Item("DATE_DISAB").ToString.Substring(4, 4)
                                    Dim dateDisab = Date.ParseExact(ss2.ToString & ss3.ToString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                                    tmpDayDisab = dateDisab.ToString("d MMM yyyy")
                                    li.SubItems.Add(dateDisab.ToString("d MMM yyyy"))

                                Else
                                    li.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                    tmpDayDisab = ""
                                End If


                            Else
                                li.SubItems.Add("")
                                tmpDayDisab = ""
                            End If

                        Else
                            li.SubItems.Add("")
                            tmpDayDisab = ""
                        End If


                        ''----------------------- DATE_DISAB ------------------------

                        li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(.Item("VHVID")))
                        ' CARE_GIVER never arrives as DBNull because the query wraps it in
                        ' IFNULL(…,'').
                        li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PID(.Item("CARE_GIVER")))


                        ' Stripes rows with even indexes, as ListView1 does.
                        If li.Index Mod 2 = 0 Then
                            li.BackColor = Color.MintCream
                        End If

                        ' Datasets for report
                        dr("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "เจ้าหน้าที่ผู้ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)
                        dr("FIELD2") = .Item("HN")
                        dr("FIELD3") = "รายชื่อผู้พิการที่ลงทะเบียน จำแนกตามผู้ดูแล"
                        dr("FIELD4") = tmpName
                        dr("FIELD5") = tmpCid
                        dr("FIELD6") = .Item("PID")
                        dr("FIELD7") = tmpYear
                        dr("FIELD8") = tmpAddress
                        dr("FIELD9") = tmpType
                        ' The report puts the disability date in FIELD10 and the detection date in
                        ' FIELD11, the reverse of the grid's column order.
                        dr("FIELD10") = tmpDayDisab
                        dr("FIELD11") = tmpDayDetect
                        ' The VHV name and the caregiver name share one field, separated by "/"
                        ' and a line break.
                        dr("FIELD12") = ClsBusiness.Lc_Business.SELECT_NAME_PID(.Item("VHVID")) & "/" & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_PID(.Item("CARE_GIVER"))
                        dr("FIELD13") = tmpType2

                        dtt.Rows.Add(dr)


                    End With


                Next
                .EndUpdate()
                ' Added after the loop so dsRpt2 holds the one finished table.
                dsRpt2.Tables.Add(dtt)
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Binds dsRpt.Tables(0) to the report file under the Reports folder beside the executable. The
    ''' name "DataSet20F" has to match the dataset name inside the report definition. The button is
    ''' enabled only after DisplayData has added that table.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim f As New frmReportView
        Dim rptPara1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_Disability1.rdlc"

        f.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        ' With the test flag set to "1", the viewer is configured but never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            f.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the summary report, but with the detail file and dsRpt2.Tables(0), which
    ''' exists once DisplayData2 has run.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim f As New frmReportView
        Dim rptPara1 As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFDT_Disability2.rdlc"

        f.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)


        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the map form modally and passes it no data from this form.
    ''' </summary>
    Private Sub cmdGIS_Click(sender As Object, e As EventArgs) Handles cmdGIS.Click
        Dim f4 As New frmDisability_GIS
        f4.ShowDialog()
    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing into an empty string. Backslashes are then doubled and single
    ''' quotes doubled, for example O'Ne\x becomes O''Ne\\x, so the value can sit inside a quoted
    ''' SQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
End Class
