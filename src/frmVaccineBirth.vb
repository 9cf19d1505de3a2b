' Builds a per-child immunisation list for children born between the two date pickers, shows it in
' a ListView and hands the same rows to an RDLC report. A search runs three steps in order. First
' it copies the IDs of qualifying children from m_epi into r_epi_5. Then it stamps each r_epi_5
' row with service dates, one column per vaccine. Last it queries r_epi_5 joined to person and
' home data. CheckBox1 chooses between two renderers, one writing Y marks and one writing
' formatted dates, and the same choice later picks the report file. Dates move between the
' pickers' year numbering and the stored yyyyMMdd strings by subtracting or adding 543 to the
' four-digit year.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Public Class frmVaccineBirth
    ''' <summary>
    ''' Class-level result of the ShowData query, passed on to whichever renderer CheckBox1 selects.
    ''' Form_Load declares a local ds with the same name, so the village query at load never touches
    ''' this field.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Report data. Each renderer clears its tables and then adds its newly built DataTable, so
    ''' after a completed render it holds exactly one table, which cmdPrintReport1_Click reads as
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet    'ชุดข้อมูลดิบ
    Dim dsRpt2 As New DataSet    'ชุดข้อมูลใบประเมิณผล
    ''' <summary>
    ''' Declared without a type, so it is a late-bound Object. It is created once per form and
    ''' reused on every print, with its Name and Value overwritten each time.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

    Dim tmpUpdate As String = ""

    Private Sub frmVaccineBirth_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Printing stays off until ShowData finds at least one row, because the print handler
        ' reads dsRpt.Tables(0), which exists only after a renderer has run.
        cmdPrintReport1.Enabled = False

        ' The three arguments are a column list, a FROM clause and a trailing clause. TV joins the
        ' tambol ID to the village code and is the key that ShowData's village filter compares
        ' with CONCAT(C.TAMBON,C.VILLAGE). VILLNAME is the text the user sees. The join keeps only
        ' areas whose province, amphur and tambol all match a row in l_cat.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV," & _
                                                     "CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", _
                                                     "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND " & _
                                                     "A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", _
                                                     " ORDER BY A.TAMBOL_ID,A.VILLAGE")

        ' With no rows the combo stays unbound and SelectedValue is Nothing. Concatenated into the
        ' village filter it becomes an empty string, so a checked village box then matches only
        ' homes whose concatenated code is empty.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                ' Selecting the first entry gives SelectedValue a value before the user touches
                ' the combo, so the village filter has a key as soon as chkVill is ticked.
                .SelectedIndex = 0
            End With
        End If

        ' This is the 34-column layout for the Y-mark view: an untitled icon column, eight
        ' identity, birth and address columns, then 25 vaccine columns. The renderers add one item
        ' plus 33 subitems per row in exactly this order. Adding, removing or reordering a column
        ' here therefore needs the same change in both renderers and in both branches of
        ' CheckBox1_Click.
        With ListView2
            ' The untitled first column shows the item text, which the renderers leave empty. They
            ' decorate it with an image chosen by sex code.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Center)
            .Columns.Add("BCG", 50, HorizontalAlignment.Center)
            .Columns.Add("HBV1", 50, HorizontalAlignment.Center)
            .Columns.Add("HBV2", 50, HorizontalAlignment.Center)
            .Columns.Add("HBV3", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP1", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP2", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP3", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP4", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP5", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV1", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV2", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV3", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV4", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV5", 50, HorizontalAlignment.Center)
            .Columns.Add("หัด", 50, HorizontalAlignment.Center)
            ' These two headers keep the slash form only until CheckBox1_Click rebuilds the
            ' columns, because both of its branches use the plain JE1 and JE2 names.
            .Columns.Add("JE1/LAJE1", 80, HorizontalAlignment.Center)
            .Columns.Add("JE2/LAJE2", 80, HorizontalAlignment.Center)
            .Columns.Add("JE3", 50, HorizontalAlignment.Center)
            .Columns.Add("DHB1", 50, HorizontalAlignment.Center)
            .Columns.Add("DHB2", 50, HorizontalAlignment.Center)
            .Columns.Add("DHB3", 50, HorizontalAlignment.Center)
            .Columns.Add("MMR1", 50, HorizontalAlignment.Center)
            .Columns.Add("MMR2", 50, HorizontalAlignment.Center)
            .Columns.Add("TT", 50, HorizontalAlignment.Center)
            .Columns.Add("DT", 50, HorizontalAlignment.Center)
        End With
        ' Details view is what makes the columns and subitems visible; the other views show only
        ' the item text and icon.
        ListView2.View = View.Details
        ListView2.GridLines = True

    End Sub
    ''' <summary>
    ''' Registers children for the report. Each person born within the picker range who has an m_epi
    ''' record with STATUS_AF '1', DISCHARGE '9' and TYPEAREA 1, 3 or 5, and is not yet in r_epi_5,
    ''' gets one row there holding HOSPCODE and PID. Rows are only added here, never removed, so
    ''' r_epi_5 grows across searches and keeps children registered under earlier ranges.
    ''' </summary>
    Private Sub AddEpi()
        ' The picker date is formatted yyyyMMdd, 543 is subtracted from its first four characters
        ' and the month-day part is appended. A picker formatted as 25670115 gives the bound
        ' 20240115. BIRTH is compared as text, which orders correctly only because both sides are
        ' eight-digit yyyyMMdd strings. NOT IN against r_epi_5 stops a second insert for a child
        ' already present, and GROUP BY A.PID collapses a child's many EPI records into one row.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,A.PID", "m_epi A JOIN m_person B ON(A.PID = B.PID)", " WHERE (BIRTH >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND BIRTH <= '" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "') AND (A.STATUS_AF = '1') AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND A.PID NOT IN(SELECT PID FROM r_epi_5)  GROUP BY A.PID ")

        '''' อีพีไอ
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" r_epi_5 (HOSPCODE,PID)  ", "'" & ds.Tables(0).Rows(i)("HOSPCODE") & "','" & ds.Tables(0).Rows(i)("PID") & "'")
            Next
        End If

    End Sub
    ''' <summary>
    ''' Copies service dates into r_epi_5. Each m_epi row with STATUS_AF '1' whose PID is in r_epi_5
    ''' is routed by VACCINETYPE to one date column and written with an UPDATE keyed on PID. It
    ''' covers every child in r_epi_5, not only those in the current birth range, and sends one
    ''' UPDATE per EPI record. A column is only ever set here, never cleared, and a type code
    ''' outside the listed ones updates nothing.
    ''' </summary>
    Private Sub AddEpi2()
        ' There is no ORDER BY. When a child has several records that map to the same column, the
        ' one that arrives last in the result sets the stored date.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,PID,VACCINETYPE,DATE_SERV", "m_epi", " WHERE  (STATUS_AF = '1') AND PID IN(SELECT PID FROM r_epi_5)  ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' Assigning the field to a String relies on late-bound conversion. A DBNull
                ' VACCINETYPE or PID would throw an InvalidCastException here, and nothing in this
                ' method catches it.
                Dim VACCINETYPE As String = ds.Tables(0).Rows(i)("VACCINETYPE")
                Dim PID As String = ds.Tables(0).Rows(i)("PID")

                ' The branches differ only in the target column. Updatem_table receives the table,
                ' a SET fragment and a WHERE fragment. DATE_SERV is written as its string text,
                ' and DisplayData later expects that text to begin with an eight-digit yyyyMMdd
                ' date.
                If VACCINETYPE = "010" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " BCG =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "041" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " HBV1 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "042" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " HBV2 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "043" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " HBV3 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "031" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DTP1 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "032" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DTP2 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "033" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DTP3 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "034" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DTP4 = '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "035" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DTP5 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "081" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " OPV1 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "082" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " OPV2 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "083" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " OPV3 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "084" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " OPV4 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "085" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " OPV5 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "071" Then
                    ' Code 071 fills MMR, which the renderers place in the column between OPV5 and
                    ' JE1. Code 061 goes to MMR1, and 072 or 073 go to MMR2.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " MMR =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "051" Or VACCINETYPE = "J11" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " JE1 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "052" Or VACCINETYPE = "J12" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " JE2 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "053" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " JE3 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "091" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DHB1 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "092" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DHB2 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "093" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DHB3 = '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "061" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " MMR1 =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "072" Or VACCINETYPE = "073" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " MMR2=  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "101" Or VACCINETYPE = "102" Or VACCINETYPE = "103" Or VACCINETYPE = "104" Or VACCINETYPE = "105" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " TT =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                ElseIf VACCINETYPE = "201" Or VACCINETYPE = "202" Or VACCINETYPE = "203" Or VACCINETYPE = "204" Or VACCINETYPE = "106" Or VACCINETYPE = "107" Or VACCINETYPE = "108" Or VACCINETYPE = "109" Or VACCINETYPE = "110" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_5 ", " DT =  '" & ds.Tables(0).Rows(i)("DATE_SERV") & "' ", " PID = '" & PID & "'")
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The three calls must run in this order. AddEpi adds newly in-range children to r_epi_5,
    ''' AddEpi2 fills their dates, and ShowData inner-joins r_epi_5. A child that AddEpi did not
    ''' register never appears, and one that AddEpi2 had not yet reached would show blank vaccine
    ''' columns.
    ''' </summary>
    Private Sub cmdProcSearch_Click(sender As Object, e As EventArgs) Handles cmdProcSearch.Click
        Cursor.Current = Cursors.WaitCursor

        Call AddEpi()
        Call AddEpi2()
        Call ShowData()

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Queries the children to display and chooses the renderer. Its filter is not the same as
    ''' AddEpi's: STATUS_AF must not be '8' and TYPEAREA is limited to 1 or 3. Children registered
    ''' under TYPEAREA 5 therefore stay in r_epi_5 but are not listed.
    ''' </summary>
    Private Sub ShowData()
        Dim strWhereVill As String = ""

        ' Applied only when chkVill is checked. The combo value is the TAMBOL_ID plus VILLAGE
        ' string built by the load query, and it is compared with the same kind of concatenation
        ' on m_home.
        If chkVill.Checked = True Then strWhereVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue & "'"

        ' The joins require both a home record and an r_epi_5 row. The birth bounds are built as
        ' in AddEpi, with 543 subtracted from the picker year. BIRTH DESC lists the youngest
        ' first, and NAME then LNAME break ties. That order carries through to the report rows.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A JOIN m_home C ON(A.HID = C.HID) JOIN r_epi_5 B ON(A.PID = B.PID)", _
                                     "WHERE (BIRTH >= '" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & _
                                     DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND BIRTH <= '" & _
                                     DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & _
                                     DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                                     "') AND A.STATUS_AF <> '8' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') " & _
                                     strWhereVill & " ORDER BY BIRTH DESC,NAME,LNAME ")
        ' This choice must agree with the report file picked in cmdPrintReport1_Click. Unchecked
        ' gives Y marks and rptEPIservice2; checked gives dates and rptEPIservice3.
        If ds.Tables(0).Rows.Count > 0 Then
            If CheckBox1.Checked = False Then
                Call DisplayData2(ds)
            Else
                Call DisplayData(ds)
            End If

            ' The count uses the #,##0 format, so 1234 rows appear as 1,234 inside the label text.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            cmdPrintReport1.Enabled = True
        Else
            ' With no rows the old list is cleared and printing is disabled. dsRpt is left as it
            ' was, so the disabled button is what stops an older report from being printed.
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
            cmdPrintReport1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Renders ds in Y-mark form: each vaccine cell shows Y when its r_epi_5 date is not null and
    ''' stays blank otherwise. Alongside every ListView row it builds a DataTable row carrying the
    ''' same values, and at the end places that table in dsRpt for rptEPIservice2.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim rs As DataRow

        Dim RowCount As String = ""
        Dim RowCollect As ListViewItem

        Dim strAddress_pid As String = ""

        Dim sysdate As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)

        ' The report table has 38 string columns named F1 to F38, and the report binds its fields
        ' by these names. F7, F9, F10, F35 and F38 are never assigned here, so they stay null in
        ' every row.
        Dim dt As New DataTable
        dt.Clear()

        Dim column1 As New DataColumn("F1", Type.[GetType]("System.String"))
        Dim column2 As New DataColumn("F2", Type.[GetType]("System.String"))
        Dim column3 As New DataColumn("F3", Type.[GetType]("System.String"))
        Dim column4 As New DataColumn("F4", Type.[GetType]("System.String"))
        Dim column5 As New DataColumn("F5", Type.[GetType]("System.String"))
        Dim column6 As New DataColumn("F6", Type.[GetType]("System.String"))
        Dim column7 As New DataColumn("F7", Type.[GetType]("System.String"))
        Dim column8 As New DataColumn("F8", Type.[GetType]("System.String"))
        Dim column9 As New DataColumn("F9", Type.[GetType]("System.String"))
        Dim column10 As New DataColumn("F10", Type.[GetType]("System.String"))
        Dim column11 As New DataColumn("F11", Type.[GetType]("System.String"))
        Dim column12 As New DataColumn("F12", Type.[GetType]("System.String"))
        Dim column13 As New DataColumn("F13", Type.[GetType]("System.String"))
        Dim column14 As New DataColumn("F14", Type.[GetType]("System.String"))
        Dim column15 As New DataColumn("F15", Type.[GetType]("System.String"))
        Dim column16 As New DataColumn("F16", Type.[GetType]("System.String"))
        Dim column17 As New DataColumn("F17", Type.[GetType]("System.String"))
        Dim column18 As New DataColumn("F18", Type.[GetType]("System.String"))
        Dim column19 As New DataColumn("F19", Type.[GetType]("System.String"))
        Dim column20 As New DataColumn("F20", Type.[GetType]("System.String"))
        Dim column21 As New DataColumn("F21", Type.[GetType]("System.String"))
        Dim column22 As New DataColumn("F22", Type.[GetType]("System.String"))
        Dim column23 As New DataColumn("F23", Type.[GetType]("System.String"))
        Dim column24 As New DataColumn("F24", Type.[GetType]("System.String"))
        Dim column25 As New DataColumn("F25", Type.[GetType]("System.String"))
        Dim column26 As New DataColumn("F26", Type.[GetType]("System.String"))
        Dim column27 As New DataColumn("F27", Type.[GetType]("System.String"))
        Dim column28 As New DataColumn("F28", Type.[GetType]("System.String"))
        Dim column29 As New DataColumn("F29", Type.[GetType]("System.String"))
        Dim column30 As New DataColumn("F30", Type.[GetType]("System.String"))
        Dim column31 As New DataColumn("F31", Type.[GetType]("System.String"))
        Dim column32 As New DataColumn("F32", Type.[GetType]("System.String"))
        Dim column33 As New DataColumn("F33", Type.[GetType]("System.String"))
        Dim column34 As New DataColumn("F34", Type.[GetType]("System.String"))
        Dim column35 As New DataColumn("F35", Type.[GetType]("System.String"))
        Dim column36 As New DataColumn("F36", Type.[GetType]("System.String"))
        Dim column37 As New DataColumn("F37", Type.[GetType]("System.String"))
        Dim column38 As New DataColumn("F38", Type.[GetType]("System.String"))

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
        dt.Columns.Add(column17)
        dt.Columns.Add(column18)
        dt.Columns.Add(column19)
        dt.Columns.Add(column20)
        dt.Columns.Add(column21)
        dt.Columns.Add(column22)
        dt.Columns.Add(column23)
        dt.Columns.Add(column24)
        dt.Columns.Add(column25)
        dt.Columns.Add(column26)
        dt.Columns.Add(column27)
        dt.Columns.Add(column28)
        dt.Columns.Add(column29)
        dt.Columns.Add(column30)
        dt.Columns.Add(column31)
        dt.Columns.Add(column32)
        dt.Columns.Add(column33)
        dt.Columns.Add(column34)
        dt.Columns.Add(column35)
        dt.Columns.Add(column36)
        dt.Columns.Add(column37)
        dt.Columns.Add(column38)

        ' These locals carry each vaccine value from the ListView branch to its report column, and
        ' their names do not match the vaccines they carry. BCG goes to F12, HBV1–HBV3 to F13–F15,
        ' DTP1–DTP5 to F16–F20 and OPV1–OPV5 to F21–F25. MMR goes to F26, JE1–JE3 to F27–F29,
        ' DHB1–DHB3 to F30–F32, MMR1 and MMR2 to F33 and F34, TT to F36 and DT to F37.
        Dim strBCG As String = ""
        Dim strDTP1 As String = ""
        Dim strDTP2 As String = ""
        Dim strDTP3 As String = ""
        Dim stre11_1 As String = ""
        Dim stre11_2 As String = ""
        Dim stre11_3 As String = ""

        Dim strdoseDT As String = ""
        Dim strVitA As String = ""
        Dim Change As String = ""
        Dim strPidPatent As String = ""
        Dim strProviderLabScreen As String = ""
        Dim strProviderLabName As String = ""
        Dim strPatenAppointment As String = ""
        Dim strPatenAudio As String = ""
        Dim strPatentDateAppointment As String = ""
        Dim strPatentPID As String = ""
        Dim strPatentName As String = ""
        Dim stre14 As String = ""
        Dim stre17 As String = ""
        Dim strOrderStatus As String = ""
        Dim stre10 As String = ""
        Dim stre11_6 As String = ""

        Dim strPatenInfo11 As String = ""
        Dim strPatenInfo12 As String = ""

        Dim strBirth2 As String
        Dim _Year As Integer
        Dim _Month As Integer
        Dim _Day As Integer
        Dim strYear_Age1 As String = ""
        Dim strPrenamePre As String = ""
        Dim strPid As String = ""

        Dim strNameP As String = ""
        Dim strDateBirth As String = ""

        Dim ROWID As String = ""

        ' Each row picks image index 2 or 3 from ImageList1, so that list needs at least four
        ' images.
        ListView2.SmallImageList = ImageList1

        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while rows are added; EndUpdate after the loop
            ' repaints once.
            ListView2.BeginUpdate()

            ' ShowData calls this only when Rows.Count is above zero, so the loop always runs at
            ' least once. After the loop rs still refers to the last row.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                rs = ds.Tables(0).Rows(i)

                ' RowCount is the one-based position sent to F2: the first row gets 1 and the
                ' tenth gets 10.
                RowCount = (i + 1).ToString

                ' Clearing inside the loop empties dsRpt on every pass. Only the Tables.Add after
                ' the loop gives it content, so it ends holding just this call's table.
                dsRpt.Tables.Clear()
                Dim r = dt.NewRow()
                ' SEX '1' selects image 2 and the label for code 1; any other value, including an
                ' empty string, selects image 3 and the other label. A DBNull SEX would make the
                ' late-bound comparison throw, ending the loop in the outer Catch.
                If rs("SEX") = "1" Then
                    RowCollect = ListView2.Items.Add("", 2)
                Else
                    RowCollect = ListView2.Items.Add("", 3)
                End If

                '2 PID
                If Not IsDBNull(rs("PID")) Then
                    RowCollect.SubItems.Add(rs("PID"))
                Else
                    RowCollect.SubItems.Add("-")
                End If

                '3 HN
                If Not IsDBNull(rs("HN")) Then
                    ' A null PID or HN shows a dash in the list only. ListView2_DoubleClick later
                    ' reads the PID cell back as text.
                    RowCollect.SubItems.Add(rs("HN"))
                Else
                    RowCollect.SubItems.Add("-")
                End If
                '6 CID
                If Not IsDBNull(rs("CID")) Then
                    ' A CID that Decode cannot handle is caught here. Only that cell shows the
                    ' error text, strPid is blanked so F6 carries nothing, and the row carries on.
                    Try
                        RowCollect.SubItems.Add(Decode(rs("CID")))
                        strPid = Decode(rs("CID"))
                    Catch ex As Exception
                        RowCollect.SubItems.Add("มีข้อผิดพลาด!!!")
                        strPid = ""
                    End Try
                Else
                    RowCollect.SubItems.Add("-")
                End If

                ' The prename text is looked up from the PRENAME code and placed directly before
                ' the decoded first name, with no space between them.
                If Not IsDBNull(rs("PRENAME")) Then
                    strPrenamePre = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rs("PRENAME"))
                End If
                '7 ชื่อ-สกุล
                Try
                    ' Decode is applied separately to NAME and LNAME. If either fails, the whole
                    ' name cell shows the error text and F4 is left empty, while the rest of the
                    ' row still renders.
                    RowCollect.SubItems.Add(strPrenamePre & Decode(rs("NAME")) & " " & Decode(rs("LNAME")))
                    strNameP = strPrenamePre & Decode(rs("NAME")) & " " & Decode(rs("LNAME"))
                Catch ex As Exception
                    RowCollect.SubItems.Add("มีข้อผิดพลาด!!!")
                    strNameP = ""
                End Try
                '8 เพศ
                If rs("SEX") = "1" Then
                    RowCollect.SubItems.Add("ชาย")
                Else
                    RowCollect.SubItems.Add("หญิง")
                End If

                '9 วัน เดือน ปี เกิด
                If IsDBNull(rs("BIRTH")) Then
                    ' Every path through the birth block adds exactly two subitems, birth date and
                    ' age, which keeps the vaccine columns after them under their headers. The
                    ' null case puts the no-data text in the first cell and leaves age blank.
                    RowCollect.SubItems.Add("ไม่มีข้อมูล")
                    RowCollect.SubItems.Add("")
                Else
                    If rs("BIRTH") <> "" Then
                        ' BIRTH is stored with the lower year number, so 543 is added back to
                        ' match the pickers: 20240115 becomes 25670115. The string plus 543 is
                        ' evaluated as a number before & joins the month and day, and the result
                        ' is parsed with the current culture's calendar.
                        strBirth2 = rs("BIRTH").ToString.Substring(0, 4) + 543 & rs("BIRTH").ToString.Substring(4, 4)
                        Dim _sDate As DateTime = DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture)

                        ' CheckDate receives the parsed date reformatted as dd/MM/yyyy; when it
                        ' returns False, both cells are added empty.
                        If CheckDate(_sDate.ToString("dd/MM/yyyy")) Then
                            Dim dtBirthDate As DateTime = DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture)

                            _Year = 0
                            _Month = 0
                            _Day = 0
                            Dim strA As String = Nothing
                            ' A birth date that is not earlier than now gives the fixed
                            ' invalid-date text in the age cell and an empty F11.
                            If dtBirthDate < DateTime.Now Then
                                ' The age split reads the elapsed span as a DateTime counted from
                                ' 1 January of year 1 and subtracts one from each part. A span of
                                ' 400 days gives 5 February of year 2, so the age is 1 year, 1
                                ' month and 4 days. The cell shows this with unit words and F11
                                ' gets 1/1/4. Month lengths come from the start of the calendar,
                                ' not from the months the child actually lived through.
                                Dim ts As TimeSpan = DateTime.Now - dtBirthDate
                                Dim tdBirth As New DateTime(ts.Ticks)
                                _Year = tdBirth.Year - 1
                                _Month = tdBirth.Month - 1
                                _Day = tdBirth.Day - 1
                                strA = _Year.ToString & " ปี " & _Month.ToString & " เดือน " & _Day.ToString & " วัน "
                                strYear_Age1 = _Year.ToString & "/" & _Month.ToString & "/" & _Day.ToString
                            Else
                                strA = "วันเดือนปีเกิดไม่ถูกต้อง"
                                strYear_Age1 = ""
                            End If

                            ' The birth date is shown as d MMM yyyy under the current culture, and
                            ' the same text goes to F5.
                            RowCollect.SubItems.Add(DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            strDateBirth = DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")


                            RowCollect.SubItems.Add(strA)
                        Else
                            RowCollect.SubItems.Add("")
                            RowCollect.SubItems.Add("")
                        End If
                    Else
                        ' An empty BIRTH string takes the same no-data path as a null one, again
                        ' adding two cells.
                        RowCollect.SubItems.Add("ไม่มีข้อมูล")
                        RowCollect.SubItems.Add("")
                    End If
                End If

                ' The address is fetched by PID in a separate lookup for each row, so the number
                ' of database calls grows with the row count. The same text fills the address cell
                ' and F8.
                strAddress_pid = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(rs("PID"))
                '9 ที่อยู่
                RowCollect.SubItems.Add(strAddress_pid)

                ' From here on, each vaccine block adds Y when its r_epi_5 date is present and an
                ' empty string when it is null. The blocks must stay in header order, BCG through
                ' DT.
                If Not IsDBNull(rs("BCG")) Then
                    strBCG = "Y"
                    RowCollect.SubItems.Add("Y")
                Else
                    RowCollect.SubItems.Add("")
                    strBCG = ""
                End If

                If Not IsDBNull(rs("HBV1")) Then
                    RowCollect.SubItems.Add("Y")
                    strDTP1 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strDTP1 = ""
                End If

                If Not IsDBNull(rs("HBV2")) Then
                    RowCollect.SubItems.Add("Y")
                    strDTP2 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strDTP2 = ""
                End If

                If Not IsDBNull(rs("HBV3")) Then
                    RowCollect.SubItems.Add("Y")
                    strDTP3 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strDTP3 = ""
                End If

                If Not IsDBNull(rs("DTP1")) Then
                    RowCollect.SubItems.Add("Y")
                    strdoseDT = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strdoseDT = ""
                End If

                If Not IsDBNull(rs("DTP2")) Then
                    RowCollect.SubItems.Add("Y")
                    stre11_1 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    stre11_1 = ""
                End If

                If Not IsDBNull(rs("DTP3")) Then
                    RowCollect.SubItems.Add("Y")
                    stre11_2 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    stre11_2 = ""
                End If

                If Not IsDBNull(rs("DTP4")) Then
                    RowCollect.SubItems.Add("Y")
                    stre11_3 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    stre11_3 = ""
                End If

                If Not IsDBNull(rs("DTP5")) Then
                    RowCollect.SubItems.Add("Y")
                    strVitA = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strVitA = ""
                End If

                If Not IsDBNull(rs("OPV1")) Then
                    RowCollect.SubItems.Add("Y")
                    Change = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    Change = ""
                End If

                If Not IsDBNull(rs("OPV2")) Then
                    RowCollect.SubItems.Add("Y")
                    strPidPatent = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPidPatent = ""
                End If

                If Not IsDBNull(rs("OPV3")) Then
                    RowCollect.SubItems.Add("Y")
                    strProviderLabName = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strProviderLabName = ""
                End If

                If Not IsDBNull(rs("OPV4")) Then
                    RowCollect.SubItems.Add("Y")
                    strProviderLabScreen = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strProviderLabScreen = ""
                End If

                If Not IsDBNull(rs("OPV5")) Then
                    RowCollect.SubItems.Add("Y")
                    strPatentPID = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPatentPID = ""
                End If

                ' The MMR field fills the column between OPV5 and JE1 in the header list, and
                ' through strPatentName it reaches F26.
                If Not IsDBNull(rs("MMR")) Then
                    RowCollect.SubItems.Add("Y")
                    strPatentName = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPatentName = ""
                End If

                If Not IsDBNull(rs("JE1")) Then
                    RowCollect.SubItems.Add("Y")
                    stre14 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    stre14 = ""
                End If

                If Not IsDBNull(rs("JE2")) Then
                    RowCollect.SubItems.Add("Y")
                    stre17 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    stre17 = ""
                End If

                If Not IsDBNull(rs("JE3")) Then
                    RowCollect.SubItems.Add("Y")
                    strOrderStatus = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strOrderStatus = ""
                End If

                If Not IsDBNull(rs("DHB1")) Then
                    RowCollect.SubItems.Add("Y")
                    strPatentDateAppointment = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPatentDateAppointment = ""
                End If

                If Not IsDBNull(rs("DHB2")) Then
                    RowCollect.SubItems.Add("Y")
                    strPatenAppointment = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPatenAppointment = ""
                End If

                If Not IsDBNull(rs("DHB3")) Then
                    RowCollect.SubItems.Add("Y")
                    strPatenAudio = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPatenAudio = ""
                End If

                If Not IsDBNull(rs("MMR1")) Then
                    RowCollect.SubItems.Add("Y")
                    stre10 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    stre10 = ""
                End If

                If Not IsDBNull(rs("MMR2")) Then
                    RowCollect.SubItems.Add("Y")
                    stre11_6 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    stre11_6 = ""
                End If

                ' TT and DT are the last two subitems, which brings the total to 33, one for each
                ' column after the icon column.
                If Not IsDBNull(rs("TT")) Then
                    RowCollect.SubItems.Add("Y")
                    strPatenInfo11 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPatenInfo11 = ""
                End If

                If Not IsDBNull(rs("DT")) Then
                    RowCollect.SubItems.Add("Y")
                    strPatenInfo12 = "Y"
                Else
                    RowCollect.SubItems.Add("")
                    strPatenInfo12 = ""
                End If

                ' Index is zero-based, so the first, third and every other alternate row on screen
                ' get the MintCream background.
                If RowCollect.Index Mod 2 = 0 Then
                    RowCollect.BackColor = Color.MintCream
                End If

                ' F1 repeats the same heading on every row. It holds the service unit name from
                ' SELECT_NAME_HCODE with the short unit prefix expanded to its full form, then a
                ' line break, then the picker range formatted as d MMMM yyyy.
                r("F1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ผู้ที่เกิดระหว่างวันที่ " & Me.DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMMM yyyy")
                r("F2") = RowCount
                ' F3 takes the raw PID value. Where the list shows a dash for a null PID, the
                ' report column stays null.
                r("F3") = rs("PID")
                r("F4") = strNameP
                r("F5") = strDateBirth
                r("F6") = strPid
                ' F8 is the same address text shown in the list. F11 is the age written with
                ' slashes, unlike the worded form in the age cell.
                r("F8") = strAddress_pid
                r("F11") = strYear_Age1
                r("F12") = strBCG
                r("F13") = strDTP1
                r("F14") = strDTP2
                r("F15") = strDTP3
                r("F16") = strdoseDT
                r("F17") = stre11_1
                r("F18") = stre11_2
                r("F19") = stre11_3
                r("F20") = strVitA
                r("F21") = Change
                r("F22") = strPidPatent
                r("F23") = strProviderLabName
                r("F24") = strProviderLabScreen
                r("F25") = strPatentPID
                r("F26") = strPatentName
                r("F27") = stre14
                r("F28") = stre17
                r("F29") = strOrderStatus
                r("F30") = strPatentDateAppointment
                r("F31") = strPatenAppointment
                r("F32") = strPatenAudio
                r("F33") = stre10
                r("F34") = stre11_6
                r("F36") = strPatenInfo11
                r("F37") = strPatenInfo12
                ' Rows are added in ds order, so the report keeps the BIRTH DESC, NAME, LNAME
                ' order from ShowData.
                dt.Rows.Add(r)

            Next

            ' Adding the table after the loop is what gives dsRpt its single table, which the
            ' print handler binds as DataSet1.
            dsRpt.Tables.Add(dt)
            ROWID = rs("ROWID")
            ListView2.EndUpdate()

        Catch ex As Exception
            ' Any exception inside the loop ends the whole render here. Rows added so far stay in
            ' the list, and the message shows with the Error002 caption.
            MessageBox.Show(ex.Message & " " & ROWID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as DisplayData2, but each vaccine cell and its report column hold the service
    ''' date formatted d MMM yy instead of Y, for rptEPIservice3. The identity, birth and address
    ''' handling is the same line for line, so a change there must be made in both methods.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim rs As DataRow

        Dim RowCount As String = ""
        Dim RowCollect As ListViewItem

        Dim strAddress_pid As String = ""

        Dim sysdate As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)

        ' The table has the same 38 string columns, F1 to F38, as in DisplayData2, with the same
        ' columns left unassigned.
        Dim dt As New DataTable
        dt.Clear()

        Dim column1 As New DataColumn("F1", Type.[GetType]("System.String"))
        Dim column2 As New DataColumn("F2", Type.[GetType]("System.String"))
        Dim column3 As New DataColumn("F3", Type.[GetType]("System.String"))
        Dim column4 As New DataColumn("F4", Type.[GetType]("System.String"))
        Dim column5 As New DataColumn("F5", Type.[GetType]("System.String"))
        Dim column6 As New DataColumn("F6", Type.[GetType]("System.String"))
        Dim column7 As New DataColumn("F7", Type.[GetType]("System.String"))
        Dim column8 As New DataColumn("F8", Type.[GetType]("System.String"))
        Dim column9 As New DataColumn("F9", Type.[GetType]("System.String"))
        Dim column10 As New DataColumn("F10", Type.[GetType]("System.String"))
        Dim column11 As New DataColumn("F11", Type.[GetType]("System.String"))
        Dim column12 As New DataColumn("F12", Type.[GetType]("System.String"))
        Dim column13 As New DataColumn("F13", Type.[GetType]("System.String"))
        Dim column14 As New DataColumn("F14", Type.[GetType]("System.String"))
        Dim column15 As New DataColumn("F15", Type.[GetType]("System.String"))
        Dim column16 As New DataColumn("F16", Type.[GetType]("System.String"))
        Dim column17 As New DataColumn("F17", Type.[GetType]("System.String"))
        Dim column18 As New DataColumn("F18", Type.[GetType]("System.String"))
        Dim column19 As New DataColumn("F19", Type.[GetType]("System.String"))
        Dim column20 As New DataColumn("F20", Type.[GetType]("System.String"))
        Dim column21 As New DataColumn("F21", Type.[GetType]("System.String"))
        Dim column22 As New DataColumn("F22", Type.[GetType]("System.String"))
        Dim column23 As New DataColumn("F23", Type.[GetType]("System.String"))
        Dim column24 As New DataColumn("F24", Type.[GetType]("System.String"))
        Dim column25 As New DataColumn("F25", Type.[GetType]("System.String"))
        Dim column26 As New DataColumn("F26", Type.[GetType]("System.String"))
        Dim column27 As New DataColumn("F27", Type.[GetType]("System.String"))
        Dim column28 As New DataColumn("F28", Type.[GetType]("System.String"))
        Dim column29 As New DataColumn("F29", Type.[GetType]("System.String"))
        Dim column30 As New DataColumn("F30", Type.[GetType]("System.String"))
        Dim column31 As New DataColumn("F31", Type.[GetType]("System.String"))
        Dim column32 As New DataColumn("F32", Type.[GetType]("System.String"))
        Dim column33 As New DataColumn("F33", Type.[GetType]("System.String"))
        Dim column34 As New DataColumn("F34", Type.[GetType]("System.String"))
        Dim column35 As New DataColumn("F35", Type.[GetType]("System.String"))
        Dim column36 As New DataColumn("F36", Type.[GetType]("System.String"))
        Dim column37 As New DataColumn("F37", Type.[GetType]("System.String"))
        Dim column38 As New DataColumn("F38", Type.[GetType]("System.String"))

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
        dt.Columns.Add(column17)
        dt.Columns.Add(column18)
        dt.Columns.Add(column19)
        dt.Columns.Add(column20)
        dt.Columns.Add(column21)
        dt.Columns.Add(column22)
        dt.Columns.Add(column23)
        dt.Columns.Add(column24)
        dt.Columns.Add(column25)
        dt.Columns.Add(column26)
        dt.Columns.Add(column27)
        dt.Columns.Add(column28)
        dt.Columns.Add(column29)
        dt.Columns.Add(column30)
        dt.Columns.Add(column31)
        dt.Columns.Add(column32)
        dt.Columns.Add(column33)
        dt.Columns.Add(column34)
        dt.Columns.Add(column35)
        dt.Columns.Add(column36)
        dt.Columns.Add(column37)
        dt.Columns.Add(column38)

        ' These locals hold formatted dates rather than Y but follow the same F-column mapping
        ' described in DisplayData2.
        Dim strBCG As String = ""
        Dim strDTP1 As String = ""
        Dim strDTP2 As String = ""
        Dim strDTP3 As String = ""
        Dim stre11_1 As String = ""
        Dim stre11_2 As String = ""
        Dim stre11_3 As String = ""

        Dim strdoseDT As String = ""
        Dim strVitA As String = ""
        Dim Change As String = ""
        Dim strPidPatent As String = ""
        Dim strProviderLabScreen As String = ""
        Dim strProviderLabName As String = ""
        Dim strPatenAppointment As String = ""
        Dim strPatenAudio As String = ""
        Dim strPatentDateAppointment As String = ""
        Dim strPatentPID As String = ""
        Dim strPatentName As String = ""
        Dim stre14 As String = ""
        Dim stre17 As String = ""
        Dim strOrderStatus As String = ""
        Dim stre10 As String = ""
        Dim stre11_6 As String = ""

        Dim strPatenInfo11 As String = ""
        Dim strPatenInfo12 As String = ""

        Dim strBirth2 As String
        Dim _Year As Integer
        Dim _Month As Integer
        Dim _Day As Integer
        Dim strYear_Age1 As String = ""
        Dim strPrenamePre As String = ""
        Dim strPid As String = ""

        Dim strNameP As String = ""
        Dim strDateBirth As String = ""

        Dim ROWID As String = ""

        ListView2.SmallImageList = ImageList1

        Try
            ' Clearing the items first keeps rows from an earlier render, including one in the
            ' other view, out of the new list.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            ' The row loop matches DisplayData2 up to the address cell; only the vaccine blocks
            ' that follow differ.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                rs = ds.Tables(0).Rows(i)

                RowCount = (i + 1).ToString

                dsRpt.Tables.Clear()
                Dim r = dt.NewRow()
                ' The sex rule is the same: code 1 picks image 2, any other value picks image 3.
                If rs("SEX") = "1" Then
                    RowCollect = ListView2.Items.Add("", 2)
                Else
                    RowCollect = ListView2.Items.Add("", 3)
                End If

                '2 PID
                If Not IsDBNull(rs("PID")) Then
                    RowCollect.SubItems.Add(rs("PID"))
                Else
                    RowCollect.SubItems.Add("-")
                End If

                '3 HN
                If Not IsDBNull(rs("HN")) Then
                    RowCollect.SubItems.Add(rs("HN"))
                Else
                    RowCollect.SubItems.Add("-")
                End If
                '6 CID
                If Not IsDBNull(rs("CID")) Then
                    Try
                        RowCollect.SubItems.Add(Decode(rs("CID")))
                        strPid = Decode(rs("CID"))
                    Catch ex As Exception
                        RowCollect.SubItems.Add("มีข้อผิดพลาด!!!")
                        strPid = ""
                    End Try
                Else
                    RowCollect.SubItems.Add("-")
                End If

                If Not IsDBNull(rs("PRENAME")) Then
                    strPrenamePre = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(rs("PRENAME"))
                End If
                '7 ชื่อ-สกุล
                Try
                    RowCollect.SubItems.Add(strPrenamePre & Decode(rs("NAME")) & " " & Decode(rs("LNAME")))
                    strNameP = strPrenamePre & Decode(rs("NAME")) & " " & Decode(rs("LNAME"))
                Catch ex As Exception
                    RowCollect.SubItems.Add("มีข้อผิดพลาด!!!")
                    strNameP = ""
                End Try
                '8 เพศ
                If rs("SEX") = "1" Then
                    RowCollect.SubItems.Add("ชาย")
                Else
                    RowCollect.SubItems.Add("หญิง")
                End If

                '9 วัน เดือน ปี เกิด
                If IsDBNull(rs("BIRTH")) Then
                    RowCollect.SubItems.Add("ไม่มีข้อมูล")
                    RowCollect.SubItems.Add("")
                Else
                    If rs("BIRTH") <> "" Then
                        ' The year shift is the same as in DisplayData2: the stored year plus 543,
                        ' then parsed. A BIRTH shorter than eight characters makes Substring
                        ' throw, which ends the render in the Catch below.
                        strBirth2 = rs("BIRTH").ToString.Substring(0, 4) + 543 & rs("BIRTH").ToString.Substring(4, 4)
                        Dim _sDate As DateTime = DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture)

                        If CheckDate(_sDate.ToString("dd/MM/yyyy")) Then
                            Dim dtBirthDate As DateTime = DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture)

                            _Year = 0
                            _Month = 0
                            _Day = 0
                            Dim strA As String = Nothing
                            If dtBirthDate < DateTime.Now Then
                                Dim ts As TimeSpan = DateTime.Now - dtBirthDate
                                ' The age split is the same: the elapsed span read as a date from
                                ' year 1, with one subtracted from the year, month and day.
                                Dim tdBirth As New DateTime(ts.Ticks)
                                _Year = tdBirth.Year - 1
                                _Month = tdBirth.Month - 1
                                _Day = tdBirth.Day - 1
                                strA = _Year.ToString & " ปี " & _Month.ToString & " เดือน " & _Day.ToString & " วัน "
                                strYear_Age1 = _Year.ToString & "/" & _Month.ToString & "/" & _Day.ToString
                            Else
                                strA = "วันเดือนปีเกิดไม่ถูกต้อง"
                                strYear_Age1 = ""
                            End If

                            RowCollect.SubItems.Add(DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            strDateBirth = DateTime.ParseExact(strBirth2, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")


                            RowCollect.SubItems.Add(strA)
                        Else
                            RowCollect.SubItems.Add("")
                            RowCollect.SubItems.Add("")
                        End If
                    Else
                        RowCollect.SubItems.Add("ไม่มีข้อมูล")
                        RowCollect.SubItems.Add("")
                    End If
                End If

                ' One address lookup per row, shared by the address cell and F8.
                strAddress_pid = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(rs("PID"))
                '9 ที่อยู่
                RowCollect.SubItems.Add(strAddress_pid)

                If Not IsDBNull(rs("BCG")) Then
                    ' Each present date is shifted and reformatted: a stored 20240115 becomes
                    ' 25670115, is parsed with the current culture and is shown as d MMM yy with a
                    ' two-digit year. The value must begin with eight yyyyMMdd digits. Shorter
                    ' text makes Substring throw and a non-date makes ParseExact throw, and either
                    ' ends the render in the outer Catch. The conversion runs twice, once for the
                    ' cell and once for the report column.
                    strBCG = DateTime.ParseExact(rs("BCG").ToString.Substring(0, 4) + 543 & rs("BCG").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("BCG").ToString.Substring(0, 4) + 543 & rs("BCG").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                Else
                    RowCollect.SubItems.Add("")
                    strBCG = ""
                End If

                If Not IsDBNull(rs("HBV1")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("HBV1").ToString.Substring(0, 4) + 543 & rs("HBV1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strDTP1 = DateTime.ParseExact(rs("HBV1").ToString.Substring(0, 4) + 543 & rs("HBV1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strDTP1 = ""
                End If

                If Not IsDBNull(rs("HBV2")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("HBV2").ToString.Substring(0, 4) + 543 & rs("HBV2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strDTP2 = DateTime.ParseExact(rs("HBV2").ToString.Substring(0, 4) + 543 & rs("HBV2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strDTP2 = ""
                End If

                If Not IsDBNull(rs("HBV3")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("HBV3").ToString.Substring(0, 4) + 543 & rs("HBV3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strDTP3 = DateTime.ParseExact(rs("HBV3").ToString.Substring(0, 4) + 543 & rs("HBV3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strDTP3 = ""
                End If

                If Not IsDBNull(rs("DTP1")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DTP1").ToString.Substring(0, 4) + 543 & rs("DTP1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strdoseDT = DateTime.ParseExact(rs("DTP1").ToString.Substring(0, 4) + 543 & rs("DTP1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strdoseDT = ""
                End If

                If Not IsDBNull(rs("DTP2")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DTP2").ToString.Substring(0, 4) + 543 & rs("DTP2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    stre11_1 = DateTime.ParseExact(rs("DTP2").ToString.Substring(0, 4) + 543 & rs("DTP2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    stre11_1 = ""
                End If

                If Not IsDBNull(rs("DTP3")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DTP3").ToString.Substring(0, 4) + 543 & rs("DTP3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    stre11_2 = DateTime.ParseExact(rs("DTP3").ToString.Substring(0, 4) + 543 & rs("DTP3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    stre11_2 = ""
                End If

                If Not IsDBNull(rs("DTP4")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DTP4").ToString.Substring(0, 4) + 543 & rs("DTP4").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    stre11_3 = DateTime.ParseExact(rs("DTP4").ToString.Substring(0, 4) + 543 & rs("DTP4").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    stre11_3 = ""
                End If

                If Not IsDBNull(rs("DTP5")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DTP5").ToString.Substring(0, 4) + 543 & rs("DTP5").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strVitA = DateTime.ParseExact(rs("DTP5").ToString.Substring(0, 4) + 543 & rs("DTP5").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strVitA = ""
                End If

                If Not IsDBNull(rs("OPV1")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("OPV1").ToString.Substring(0, 4) + 543 & rs("OPV1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    Change = DateTime.ParseExact(rs("OPV1").ToString.Substring(0, 4) + 543 & rs("OPV1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    Change = ""
                End If

                If Not IsDBNull(rs("OPV2")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("OPV2").ToString.Substring(0, 4) + 543 & rs("OPV2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPidPatent = DateTime.ParseExact(rs("OPV2").ToString.Substring(0, 4) + 543 & rs("OPV2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPidPatent = ""
                End If

                If Not IsDBNull(rs("OPV3")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("OPV3").ToString.Substring(0, 4) + 543 & rs("OPV3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strProviderLabName = DateTime.ParseExact(rs("OPV3").ToString.Substring(0, 4) + 543 & rs("OPV3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strProviderLabName = ""
                End If

                If Not IsDBNull(rs("OPV4")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("OPV4").ToString.Substring(0, 4) + 543 & rs("OPV4").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strProviderLabScreen = DateTime.ParseExact(rs("OPV4").ToString.Substring(0, 4) + 543 & rs("OPV4").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strProviderLabScreen = ""
                End If

                If Not IsDBNull(rs("OPV5")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("OPV5").ToString.Substring(0, 4) + 543 & rs("OPV5").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPatentPID = DateTime.ParseExact(rs("OPV5").ToString.Substring(0, 4) + 543 & rs("OPV5").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPatentPID = ""
                End If

                ' MMR again lands in the column after OPV5 and, through strPatentName, in F26.
                If Not IsDBNull(rs("MMR")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("MMR").ToString.Substring(0, 4) + 543 & rs("MMR").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPatentName = DateTime.ParseExact(rs("MMR").ToString.Substring(0, 4) + 543 & rs("MMR").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPatentName = ""
                End If

                If Not IsDBNull(rs("JE1")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("JE1").ToString.Substring(0, 4) + 543 & rs("JE1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    stre14 = DateTime.ParseExact(rs("JE1").ToString.Substring(0, 4) + 543 & rs("JE1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    stre14 = ""
                End If

                If Not IsDBNull(rs("JE2")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("JE2").ToString.Substring(0, 4) + 543 & rs("JE2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    stre17 = DateTime.ParseExact(rs("JE2").ToString.Substring(0, 4) + 543 & rs("JE2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    stre17 = ""
                End If

                If Not IsDBNull(rs("JE3")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("JE3").ToString.Substring(0, 4) + 543 & rs("JE3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strOrderStatus = DateTime.ParseExact(rs("JE3").ToString.Substring(0, 4) + 543 & rs("JE3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strOrderStatus = ""
                End If

                If Not IsDBNull(rs("DHB1")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DHB1").ToString.Substring(0, 4) + 543 & rs("DHB1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPatentDateAppointment = DateTime.ParseExact(rs("DHB1").ToString.Substring(0, 4) + 543 & rs("DHB1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPatentDateAppointment = ""
                End If

                If Not IsDBNull(rs("DHB2")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DHB2").ToString.Substring(0, 4) + 543 & rs("DHB2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPatenAppointment = DateTime.ParseExact(rs("DHB2").ToString.Substring(0, 4) + 543 & rs("DHB2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPatenAppointment = ""
                End If

                If Not IsDBNull(rs("DHB3")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DHB3").ToString.Substring(0, 4) + 543 & rs("DHB3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPatenAudio = DateTime.ParseExact(rs("DHB3").ToString.Substring(0, 4) + 543 & rs("DHB3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPatenAudio = ""
                End If

                If Not IsDBNull(rs("MMR1")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("MMR1").ToString.Substring(0, 4) + 543 & rs("MMR1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    stre10 = DateTime.ParseExact(rs("MMR1").ToString.Substring(0, 4) + 543 & rs("MMR1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    stre10 = ""
                End If

                If Not IsDBNull(rs("MMR2")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("MMR2").ToString.Substring(0, 4) + 543 & rs("MMR2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    stre11_6 = DateTime.ParseExact(rs("MMR2").ToString.Substring(0, 4) + 543 & rs("MMR2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    stre11_6 = ""
                End If

                ' Codes 101 to 110 and 201 to 204 were folded into these two columns by AddEpi2,
                ' so each cell shows a single date.
                If Not IsDBNull(rs("TT")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("TT").ToString.Substring(0, 4) + 543 & rs("TT").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPatenInfo11 = DateTime.ParseExact(rs("TT").ToString.Substring(0, 4) + 543 & rs("TT").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPatenInfo11 = ""
                End If

                If Not IsDBNull(rs("DT")) Then
                    RowCollect.SubItems.Add(DateTime.ParseExact(rs("DT").ToString.Substring(0, 4) + 543 & rs("DT").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy"))
                    strPatenInfo12 = DateTime.ParseExact(rs("DT").ToString.Substring(0, 4) + 543 & rs("DT").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    RowCollect.SubItems.Add("")
                    strPatenInfo12 = ""
                End If

                ' The alternating MintCream background follows the zero-based item index, as in
                ' DisplayData2.
                If RowCollect.Index Mod 2 = 0 Then
                    RowCollect.BackColor = Color.MintCream
                End If

                ' Same F1 heading as in DisplayData2, repeated on every row.
                r("F1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbNewLine & "ผู้ที่เกิดระหว่างวันที่ " & Me.DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & Me.DateTimePicker2.Value.ToString("d MMMM yyyy")
                r("F2") = RowCount
                r("F3") = rs("PID")
                r("F4") = strNameP
                r("F5") = strDateBirth
                r("F6") = strPid
                r("F8") = strAddress_pid
                r("F11") = strYear_Age1
                r("F12") = strBCG
                r("F13") = strDTP1
                r("F14") = strDTP2
                r("F15") = strDTP3
                r("F16") = strdoseDT
                r("F17") = stre11_1
                r("F18") = stre11_2
                r("F19") = stre11_3
                r("F20") = strVitA
                r("F21") = Change
                r("F22") = strPidPatent
                r("F23") = strProviderLabName
                r("F24") = strProviderLabScreen
                r("F25") = strPatentPID
                r("F26") = strPatentName
                r("F27") = stre14
                r("F28") = stre17
                r("F29") = strOrderStatus
                r("F30") = strPatentDateAppointment
                r("F31") = strPatenAppointment
                r("F32") = strPatenAudio
                r("F33") = stre10
                r("F34") = stre11_6
                r("F36") = strPatenInfo11
                r("F37") = strPatenInfo12
                dt.Rows.Add(r)

            Next

            ' The one table left in dsRpt after the loop is what the print handler binds.
            dsRpt.Tables.Add(dt)
            ROWID = rs("ROWID")
            ListView2.EndUpdate()

        Catch ex As Exception
            ' A conversion failure on any row ends the render here. The list keeps the rows added
            ' before it.
            MessageBox.Show(ex.Message & " " & ROWID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Opens frmEPIedit for the chosen child. SubItems(1) is the PID column, the first one after
    ''' the icon column. With several items selected, the loop leaves the PID of the last one.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView2.SelectedItems(i) 'Active Item
            pPID = item.SubItems(1).Text
        Next
        ' With nothing selected, pPID keeps the empty value this handler left after its previous
        ' run, so no dialog opens.
        If pPID <> "" Then
            Dim frm As New frmEPIedit
            ' ShowDialog blocks until the edit form closes. The list is not reloaded afterwards,
            ' so changes appear only after another search or a toggle of CheckBox1.
            frm.ShowDialog()
        End If
        ' pPID is cleared after the dialog, so it holds a PID only while that modal call is open.
        pPID = ""
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim objRpt As New frmReportView
        Dim p1 As New ReportParameter("RateId")
        ' The report file follows CheckBox1 so that it matches the renderer that last filled
        ' dsRpt: rptEPIservice2 for Y marks, rptEPIservice3 for dates. Toggling CheckBox1 reruns
        ' ShowData, which keeps the two in step. Both files are loaded from the Reports folder
        ' under the startup path.
        If CheckBox1.Checked = False Then
            objRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPIservice2.rdlc"
        Else
            objRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPIservice3.rdlc"
        End If

        ' Clearing removes any data source the viewer form was created with, leaving DataSet1 as
        ' the only one.
        objRpt.ReportViewer1.LocalReport.DataSources.Clear()

        ' DataSet1 must match the dataset name declared inside the .rdlc file, or the report
        ' cannot find its data.
        CurrentReportDataSource.Name = "DataSet1"
        ' Tables(0) is the table the last completed render added. The print button is enabled only
        ' after ShowData has found rows and rendered them.
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        objRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is set up but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then

        Else
            objRpt.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Switches between the date view (checked) and the Y-mark view (unchecked). It rebuilds the
    ''' columns with 100-pixel vaccine columns for dates or 50-pixel ones for marks, then reruns
    ''' ShowData. It does not call AddEpi or AddEpi2, so it redisplays r_epi_5 as it stands.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            ' Clearing first keeps the header count at 34; adding without it would append a second
            ' set and leave the subitems under the wrong headers.
            ListView2.Columns.Clear()
            With ListView2
                .Columns.Add("", 30, HorizontalAlignment.Center)
                .Columns.Add("PID", 100, HorizontalAlignment.Center)
                .Columns.Add("HN", 100, HorizontalAlignment.Center)
                .Columns.Add("CID", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
                .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
                .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
                .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
                .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Center)
                .Columns.Add("BCG", 100, HorizontalAlignment.Center)
                .Columns.Add("HBV1", 100, HorizontalAlignment.Center)
                .Columns.Add("HBV2", 100, HorizontalAlignment.Center)
                .Columns.Add("HBV3", 100, HorizontalAlignment.Center)
                .Columns.Add("DTP1", 100, HorizontalAlignment.Center)
                .Columns.Add("DTP2", 100, HorizontalAlignment.Center)
                .Columns.Add("DTP3", 100, HorizontalAlignment.Center)
                .Columns.Add("DTP4", 100, HorizontalAlignment.Center)
                .Columns.Add("DTP5", 100, HorizontalAlignment.Center)
                .Columns.Add("OPV1", 100, HorizontalAlignment.Center)
                .Columns.Add("OPV2", 100, HorizontalAlignment.Center)
                .Columns.Add("OPV3", 100, HorizontalAlignment.Center)
                .Columns.Add("OPV4", 100, HorizontalAlignment.Center)
                .Columns.Add("OPV5", 100, HorizontalAlignment.Center)
                .Columns.Add("หัด", 100, HorizontalAlignment.Center)
                ' Both branches use the short JE1 and JE2 names, unlike the slash form set up at
                ' load.
                .Columns.Add("JE1", 100, HorizontalAlignment.Center)
                .Columns.Add("JE2", 100, HorizontalAlignment.Center)
                .Columns.Add("JE3", 100, HorizontalAlignment.Center)
                .Columns.Add("DHB1", 100, HorizontalAlignment.Center)
                .Columns.Add("DHB2", 100, HorizontalAlignment.Center)
                .Columns.Add("DHB3", 100, HorizontalAlignment.Center)
                .Columns.Add("MMR1", 100, HorizontalAlignment.Center)
                .Columns.Add("MMR2", 100, HorizontalAlignment.Center)
                .Columns.Add("TT", 100, HorizontalAlignment.Center)
                .Columns.Add("DT", 100, HorizontalAlignment.Center)
            End With
            ListView2.View = View.Details
            ListView2.GridLines = True
        Else
            ' The unchecked branch restores the narrow 50-pixel vaccine columns used at load.
            ListView2.Columns.Clear()
            With ListView2
                .Columns.Add("", 30, HorizontalAlignment.Center)
                .Columns.Add("PID", 100, HorizontalAlignment.Center)
                .Columns.Add("HN", 100, HorizontalAlignment.Center)
                .Columns.Add("CID", 120, HorizontalAlignment.Center)
                .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
                .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
                .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
                .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
                .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Center)
                .Columns.Add("BCG", 50, HorizontalAlignment.Center)
                .Columns.Add("HBV1", 50, HorizontalAlignment.Center)
                .Columns.Add("HBV2", 50, HorizontalAlignment.Center)
                .Columns.Add("HBV3", 50, HorizontalAlignment.Center)
                .Columns.Add("DTP1", 50, HorizontalAlignment.Center)
                .Columns.Add("DTP2", 50, HorizontalAlignment.Center)
                .Columns.Add("DTP3", 50, HorizontalAlignment.Center)
                .Columns.Add("DTP4", 50, HorizontalAlignment.Center)
                .Columns.Add("DTP5", 50, HorizontalAlignment.Center)
                .Columns.Add("OPV1", 50, HorizontalAlignment.Center)
                .Columns.Add("OPV2", 50, HorizontalAlignment.Center)
                .Columns.Add("OPV3", 50, HorizontalAlignment.Center)
                .Columns.Add("OPV4", 50, HorizontalAlignment.Center)
                .Columns.Add("OPV5", 50, HorizontalAlignment.Center)
                .Columns.Add("หัด", 50, HorizontalAlignment.Center)
                .Columns.Add("JE1", 50, HorizontalAlignment.Center)
                .Columns.Add("JE2", 50, HorizontalAlignment.Center)
                .Columns.Add("JE3", 50, HorizontalAlignment.Center)
                .Columns.Add("DHB1", 50, HorizontalAlignment.Center)
                .Columns.Add("DHB2", 50, HorizontalAlignment.Center)
                .Columns.Add("DHB3", 50, HorizontalAlignment.Center)
                .Columns.Add("MMR1", 50, HorizontalAlignment.Center)
                .Columns.Add("MMR2", 50, HorizontalAlignment.Center)
                .Columns.Add("TT", 50, HorizontalAlignment.Center)
                .Columns.Add("DT", 50, HorizontalAlignment.Center)
            End With
            ListView2.View = View.Details
            ListView2.GridLines = True
        End If
        Cursor.Current = Cursors.WaitCursor
        ' ShowData picks DisplayData or DisplayData2 from the new checkbox state, so the list,
        ' dsRpt and the report file chosen at print time all switch together. The pickers and the
        ' village filter apply as they are currently set.
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
End Class
