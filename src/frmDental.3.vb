' Turns the rows of a query result into two outputs in one pass. Each row becomes a line in
' ListView1, where coded columns are mapped to Thai labels and missing values show as "ไม่บันทึก".
' Each row also becomes a row in a 28-column string table, which is handed to dsRpt2 for
' reporting. Only the first table of the supplied DataSet is read. Form-level state is shared with
' the rest of the class: sName supplies the name printed on every report row, and tmpDATESERV
' carries the formatted service date from one row to the next. Any exception ends the whole pass,
' leaving the list partly filled and the report table unpublished.
Imports System.Data.SqlClient
Imports System
Imports System.Globalization


Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Partial Public Class frmDental
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects ds.Tables(0) to contain every column read below, from ROWID and DATE_SERV through
    ''' GUM, PROVIDER, STATUS_AF and PID; a missing column throws and is reported through the catch
    ''' block. ListView columns are filled by position, so the order of the SubItems.Add calls must
    ''' follow the order of the ListView's column headers.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ArrayTeethList() As String = Nothing
        Dim Teeth, onStr As String
        Teeth = ""
        onStr = ""
        Dim ARCA As String = ""
        Dim CodeStr As String = ""
        Dim pidnotmatch As String = ""
        Dim tb_new As DataTable
        tb_new = New DataTable
        tb_new.Clear()

        ' All 28 report columns are typed as String, so numeric database values assigned later are
        ' stored as text. FIELD4, FIELD5, FIELD6 and FIELD8 are never assigned here and stay
        ' DBNull in every row.
        Dim Field1 As DataColumn = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim Field2 As DataColumn = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim Field3 As DataColumn = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim Field4 As DataColumn = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim Field5 As DataColumn = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim Field6 As DataColumn = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim Field7 As DataColumn = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim Field8 As DataColumn = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim Field9 As DataColumn = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim Field10 As DataColumn = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim Field11 As DataColumn = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim Field12 As DataColumn = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim Field13 As DataColumn = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim Field14 As DataColumn = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim Field15 As DataColumn = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim Field16 As DataColumn = New DataColumn("FIELD16", System.Type.GetType("System.String"))
        Dim Field17 As DataColumn = New DataColumn("FIELD17", System.Type.GetType("System.String"))
        Dim Field18 As DataColumn = New DataColumn("FIELD18", System.Type.GetType("System.String"))
        Dim Field19 As DataColumn = New DataColumn("FIELD19", System.Type.GetType("System.String"))
        Dim Field20 As DataColumn = New DataColumn("FIELD20", System.Type.GetType("System.String"))
        Dim Field21 As DataColumn = New DataColumn("FIELD21", System.Type.GetType("System.String"))
        Dim Field22 As DataColumn = New DataColumn("FIELD22", System.Type.GetType("System.String"))
        Dim Field23 As DataColumn = New DataColumn("FIELD23", System.Type.GetType("System.String"))
        Dim Field24 As DataColumn = New DataColumn("FIELD24", System.Type.GetType("System.String"))
        Dim Field25 As DataColumn = New DataColumn("FIELD25", System.Type.GetType("System.String"))
        Dim Field26 As DataColumn = New DataColumn("FIELD26", System.Type.GetType("System.String"))
        Dim Field27 As DataColumn = New DataColumn("FIELD27", System.Type.GetType("System.String"))
        Dim Field28 As DataColumn = New DataColumn("FIELD28", System.Type.GetType("System.String"))

        tb_new.Columns.Add(Field1)
        tb_new.Columns.Add(Field2)
        tb_new.Columns.Add(Field3)
        tb_new.Columns.Add(Field4)
        tb_new.Columns.Add(Field5)
        tb_new.Columns.Add(Field6)
        tb_new.Columns.Add(Field7)
        tb_new.Columns.Add(Field8)
        tb_new.Columns.Add(Field9)
        tb_new.Columns.Add(Field10)
        tb_new.Columns.Add(Field11)
        tb_new.Columns.Add(Field12)
        tb_new.Columns.Add(Field13)
        tb_new.Columns.Add(Field14)
        tb_new.Columns.Add(Field15)
        tb_new.Columns.Add(Field16)
        tb_new.Columns.Add(Field17)
        tb_new.Columns.Add(Field18)
        tb_new.Columns.Add(Field19)
        tb_new.Columns.Add(Field20)
        tb_new.Columns.Add(Field21)
        tb_new.Columns.Add(Field22)
        tb_new.Columns.Add(Field23)
        tb_new.Columns.Add(Field24)
        tb_new.Columns.Add(Field25)
        tb_new.Columns.Add(Field26)
        tb_new.Columns.Add(Field27)
        tb_new.Columns.Add(Field28)
        ' The list is cleared first, so a repeated call replaces the displayed records instead of
        ' appending to them.
        Try
            Me.ListView1.Items.Clear()
            ' BeginUpdate suppresses repainting while many items are added; the matching EndUpdate
            ' sits after the loop.
            Me.ListView1.BeginUpdate()
            For rowIndex As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(rowIndex)
                ' This runs once per input row. When ds has at least one row, dsRpt ends with no
                ' tables; with zero rows dsRpt is left untouched. The report table goes to dsRpt2,
                ' not dsRpt.
                Me.dsRpt.Tables.Clear()
                Dim row_new As DataRow = tb_new.NewRow
                ' ROWID becomes the item's main text and each SubItems.Add below becomes the next
                ' column. Every If/Else block adds exactly one subitem in each branch, which keeps
                ' later columns from shifting.
                Dim i As ListViewItem = Me.ListView1.Items.Add(row("ROWID"))

                ' DATE_SERV is read as an eight-character yyyyMMdd string. A shorter value makes
                ' Substring throw, which ends the whole method through the catch block.
                If Not (IsDBNull(row("DATE_SERV"))) Then
                    i.SubItems.Add(row("DATE_SERV"))
                    ' The year is shifted by 543 before reparsing. For example, "20230115" gives
                    ' CDbl("2023") + 543 = 2566, which is concatenated with "0115" to make
                    ' "25660115". That string is parsed as yyyyMMdd in the current culture and
                    ' shown as "d MMM yyyy", so the result depends on the current culture's
                    ' calendar.
                    i.SubItems.Add(Date.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    ' Repeats the same conversion with a two-digit year and stores it in the
                    ' form-level tmpDATESERV for the report row. When DATE_SERV is null,
                    ' tmpDATESERV is not reset, so FIELD7 repeats the previous row's date, or
                    ' whatever the field held before the call.
                    tmpDATESERV = (Date.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy"))

                Else
                    ' Two empty subitems fill the raw and formatted date columns so the columns
                    ' after them stay in place.
                    i.SubItems.Add("")
                    i.SubItems.Add("")
                End If

                ' Codes "1" to "5" map to fixed Thai labels. Any other non-null code gives an
                ' empty cell, and a null gives "ไม่บันทึก" (not recorded). This distinction lets
                ' an unknown code be told apart from a missing value.
                If Not (IsDBNull(row("DENTTYPE"))) Then
                    If row("DENTTYPE") = "1" Then
                        i.SubItems.Add("หญิงตั้งครรภ์")
                    ElseIf row("DENTTYPE") = "2" Then
                        i.SubItems.Add("ก่อนวัยเรียน")
                    ElseIf row("DENTTYPE") = "3" Then
                        i.SubItems.Add("วัยเรียน")
                    ElseIf row("DENTTYPE") = "4" Then
                        i.SubItems.Add("สูงอายุ")
                    ElseIf row("DENTTYPE") = "5" Then
                        i.SubItems.Add("อื่นๆ")
                    Else
                        i.SubItems.Add("")
                    End If
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If

                ' Uses the same pattern with only two codes: "1" and "2" get labels, other codes
                ' get an empty cell, and null gets "ไม่บันทึก".
                If Not (IsDBNull(row("SERVPLACE"))) Then
                    If row("SERVPLACE") = "1" Then
                        i.SubItems.Add("ในหน่่วย")
                    ElseIf row("SERVPLACE") = "2" Then
                        i.SubItems.Add("นอกหน่วย")
                    Else
                        i.SubItems.Add("")
                    End If
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If

                ' The next eight columns are copied as stored, with no mapping; only a null is
                ' replaced by the "ไม่บันทึก" text.
                If Not (IsDBNull(row("PTEETH"))) Then
                    i.SubItems.Add(row("PTEETH"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("PCARIES"))) Then
                    i.SubItems.Add(row("PCARIES"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("PFILLING"))) Then
                    i.SubItems.Add(row("PFILLING"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("PEXTRACT"))) Then
                    i.SubItems.Add(row("PEXTRACT"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("DTEETH"))) Then
                    i.SubItems.Add(row("DTEETH"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("DCARIES"))) Then
                    i.SubItems.Add(row("DCARIES"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("DFILLING"))) Then
                    i.SubItems.Add(row("DFILLING"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("DEXTRACT"))) Then
                    i.SubItems.Add(row("DEXTRACT"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                ' NEED_FLUORIDE and NEED_SCALING are two-code flags, each mapping "1" and "2" to a
                ' pair of opposite labels, with anything else left blank.
                If Not (IsDBNull(row("NEED_FLUORIDE"))) Then
                    If row("NEED_FLUORIDE") = "1" Then
                        i.SubItems.Add("ทา/เคลือบ")
                    ElseIf row("NEED_FLUORIDE") = "2" Then
                        i.SubItems.Add("ไม่ทา/เคลือบ")
                    Else
                        i.SubItems.Add("")
                    End If
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If

                If Not (IsDBNull(row("NEED_SCALING"))) Then
                    If row("NEED_SCALING") = "1" Then
                        i.SubItems.Add("ขูด")
                    ElseIf row("NEED_SCALING") = "2" Then
                        i.SubItems.Add("ไม่ขูด")
                    Else
                        i.SubItems.Add("")
                    End If

                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                ' These five NEED_ columns are shown raw, like the eight columns above.
                If Not (IsDBNull(row("NEED_SEALANT"))) Then
                    i.SubItems.Add(row("NEED_SEALANT"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("NEED_PFILLING"))) Then
                    i.SubItems.Add(row("NEED_PFILLING"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("NEED_DFILLING"))) Then
                    i.SubItems.Add(row("NEED_DFILLING"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("NEED_PEXTRACT"))) Then
                    i.SubItems.Add(row("NEED_PEXTRACT"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("NEED_DEXTRACT"))) Then
                    i.SubItems.Add(row("NEED_DEXTRACT"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                ' NPROSTHESIS uses four codes, "1" to "4". The same mapping is repeated for
                ' FIELD24 further down, so a change here must also be made there.
                If Not (IsDBNull(row("NPROSTHESIS"))) Then

                    If row("NPROSTHESIS") = "1" Then
                        i.SubItems.Add("บนและล่าง")
                    ElseIf row("NPROSTHESIS") = "2" Then
                        i.SubItems.Add("บน")
                    ElseIf row("NPROSTHESIS") = "3" Then
                        i.SubItems.Add("ล่าง")
                    ElseIf row("NPROSTHESIS") = "4" Then
                        i.SubItems.Add("ไม่ต้องใส่")
                    Else
                        i.SubItems.Add("")
                    End If
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("PERMANENT_PERMA"))) Then
                    i.SubItems.Add(row("PERMANENT_PERMA"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("PERMANENT_PROST"))) Then
                    i.SubItems.Add(row("PERMANENT_PROST"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If

                If Not (IsDBNull(row("PROSTHESIS_PROST"))) Then
                    i.SubItems.Add(row("PROSTHESIS_PROST"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                If Not (IsDBNull(row("GUM"))) Then
                    i.SubItems.Add(row("GUM"))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                ' The provider code is resolved to a display name by
                ' ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER, called once for each row that has
                ' a provider.
                If (Not (IsDBNull(row("PROVIDER")))) Then
                    i.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER")))
                Else
                    i.SubItems.Add("ไม่บันทึก")
                End If
                ' Even-indexed items get a MintCream background to stripe the list. i.Index is the
                ' position just assigned by Items.Add, counting from 0.
                If (i.Index Mod 2 = 0) Then
                    i.BackColor = Color.MintCream
                End If
                ' This check runs after the striping, so Orange overrides MintCream on an even row
                ' whenever STATUS_AF is 0.
                If row("STATUS_AF") = 0 Then 'สีรายการไม่ถูกต้อง
                    i.BackColor = Color.Orange
                End If
                ' FIELD1 takes the form-level sName, so every report row from one call carries the
                ' same name. FIELD2's address, by contrast, is looked up from each row's own PID,
                ' one lookup per row.
                row_new("FIELD1") = "ชื่อ - นามสกุล : " & sName
                row_new("FIELD2") = "ที่อยู่ :   " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(row("PID"))
                row_new("FIELD3") = row("PID")
                row_new("FIELD7") = tmpDATESERV

                ' The report copy reads the same columns as the list, but a null becomes an empty
                ' string instead of "ไม่บันทึก". DENTTYPE, SERVPLACE and PROVIDER are not copied
                ' into the report table.
                If Not (IsDBNull(row("PTEETH"))) Then
                    row_new("FIELD9") = row("PTEETH")
                Else
                    row_new("FIELD9") = ""
                End If
                If Not (IsDBNull(row("PCARIES"))) Then
                    row_new("FIELD10") = row("PCARIES")
                Else
                    row_new("FIELD10") = ""
                End If
                If Not (IsDBNull(row("PFILLING"))) Then
                    row_new("FIELD11") = row("PFILLING")
                Else
                    row_new("FIELD11") = ""
                End If
                If Not (IsDBNull(row("PEXTRACT"))) Then
                    row_new("FIELD12") = row("PEXTRACT")
                Else
                    row_new("FIELD12") = ""
                End If
                If Not (IsDBNull(row("DTEETH"))) Then
                    row_new("FIELD13") = row("DTEETH")
                Else
                    row_new("FIELD13") = ""
                End If
                If Not (IsDBNull(row("DCARIES"))) Then
                    row_new("FIELD14") = row("DCARIES")
                Else
                    row_new("FIELD14") = ""
                End If
                If Not (IsDBNull(row("DFILLING"))) Then
                    row_new("FIELD15") = row("DFILLING")
                Else
                    row_new("FIELD15") = ""
                End If
                If Not (IsDBNull(row("DEXTRACT"))) Then
                    row_new("FIELD16") = row("DEXTRACT")
                Else
                    row_new("FIELD16") = ""
                End If
                ' The fluoride, scaling and prosthesis labels below repeat the list mappings. Here
                ' an unknown code and a null code both end up as an empty string.
                If Not (IsDBNull(row("NEED_FLUORIDE"))) Then
                    If row("NEED_FLUORIDE") = "1" Then
                        row_new("FIELD17") = "ทา/เคลือบ"
                    ElseIf row("NEED_FLUORIDE") = "2" Then
                        row_new("FIELD17") = "ไม่ทา/เคลือบ"
                    Else
                        row_new("FIELD17") = ""
                    End If
                Else
                    row_new("FIELD17") = ""
                End If

                If Not (IsDBNull(row("NEED_SCALING"))) Then
                    If row("NEED_SCALING") = "1" Then
                        row_new("FIELD18") = "ขูด"
                    ElseIf row("NEED_SCALING") = "2" Then
                        row_new("FIELD18") = "ไม่ขูด"

                    Else
                        row_new("FIELD18") = ""
                    End If
                Else
                    row_new("FIELD18") = ""
                End If


                ' These NEED_ columns, like the permanent and prosthesis counts and GUM after
                ' them, are copied unchanged into FIELD19 to FIELD28.
                If Not (IsDBNull(row("NEED_SEALANT"))) Then
                    row_new("FIELD19") = row("NEED_SEALANT")
                Else
                    row_new("FIELD19") = ""
                End If

                If Not (IsDBNull(row("NEED_PFILLING"))) Then
                    row_new("FIELD20") = row("NEED_PFILLING")
                Else
                    row_new("FIELD20") = ""
                End If
                If Not (IsDBNull(row("NEED_DFILLING"))) Then
                    row_new("FIELD21") = row("NEED_DFILLING")
                Else
                    row_new("FIELD21") = ""
                End If
                If Not (IsDBNull(row("NEED_PEXTRACT"))) Then
                    row_new("FIELD22") = row("NEED_PEXTRACT")
                Else
                    row_new("FIELD22") = ""
                End If
                If Not (IsDBNull(row("NEED_DEXTRACT"))) Then
                    row_new("FIELD23") = row("NEED_DEXTRACT")
                Else
                    row_new("FIELD23") = ""
                End If
                If Not (IsDBNull(row("NPROSTHESIS"))) Then

                    If row("NPROSTHESIS") = "1" Then
                        row_new("FIELD24") = "บนและล่าง"
                    ElseIf row("NPROSTHESIS") = "2" Then
                        row_new("FIELD24") = "บน"
                    ElseIf row("NPROSTHESIS") = "3" Then
                        row_new("FIELD24") = "ล่าง"
                    ElseIf row("NPROSTHESIS") = "4" Then
                        row_new("FIELD24") = "ไม่ต้องใส่"
                    Else
                        row_new("FIELD24") = ""
                    End If
                Else
                    row_new("FIELD24") = ""
                End If
                If Not (IsDBNull(row("PERMANENT_PERMA"))) Then
                    row_new("FIELD25") = row("PERMANENT_PERMA")
                Else
                    row_new("FIELD25") = ""
                End If
                If Not (IsDBNull(row("PERMANENT_PROST"))) Then
                    row_new("FIELD26") = row("PERMANENT_PROST")
                Else
                    row_new("FIELD26") = ""
                End If
                If Not (IsDBNull(row("PROSTHESIS_PROST"))) Then
                    row_new("FIELD27") = row("PROSTHESIS_PROST")
                Else
                    row_new("FIELD27") = ""
                End If
                If Not (IsDBNull(row("GUM"))) Then
                    row_new("FIELD28") = row("GUM")
                Else
                    row_new("FIELD28") = ""
                End If

                ' A row is added only after all of its fields are set. If an exception occurs
                ' partway through a row, that row is left out, and tb_new is then dropped by the
                ' catch block.
                tb_new.Rows.Add(row_new)
            Next
            ' EndUpdate is reached only when every row has been processed without an exception.
            Me.ListView1.EndUpdate()
            ' Runs once, after all rows are processed. Nothing in this method removes earlier
            ' tables, so each successful call adds one more table to dsRpt2. With zero input rows,
            ' an empty table that still has all 28 columns is added.
            Me.dsRpt2.Tables.Add(tb_new)
        Catch ex As Exception
            ' On any failure the user sees only the exception text under the caption "Error002".
            ' ListView1 keeps the items added before the failure, and tb_new is not added to
            ' dsRpt2.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

    End Sub

End Class
