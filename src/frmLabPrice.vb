' Maintains the laboratory price list. It loads l_labprice rows, joined to the user who recorded
' them, into a filterable ListView; opens other forms to add, edit, map or group lab items; and
' moves the price and result tables between sites as a pipe-delimited zip. Every filter control,
' and the add, edit and mapping dialogs once closed, calls ShowData, which builds the WHERE text
' from the controls and passes the rows to DisplayData to redraw the grid. The chosen row reaches
' the edit form through the shared lLabCode and lLabType values, which are set before the dialog
' opens and cleared after it closes. Import replaces l_labprice and l_lab_result wholesale and
' then prefixes six-character lab codes with L across five tables, while cmdLabfu copies m_lab
' results into m_labfu for items flagged for sending.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Text


Imports ComponentAce.Compression.Libs.ZLib
Imports ComponentAce.Compression.ZipForge
Imports ComponentAce.Compression.Archiver
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Public Class frmLabPrice
    Dim tmpUPDATE As Boolean = False
    ''' <summary>
    ''' Holds the export folder name (MyPCU_LAB) or the name of the zip chosen for import.
    ''' </summary>
    Dim tmpFileName As String = ""

    ''''''''' LOAD PROGRAM '''''''''''
    Private Sub frmLabPrice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Column order here must match the order in which DisplayData adds sub-items, because
        ' ListView sub-items are positional; the first column holds only the COLOR icon.
        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ชนิด", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสกรมบัญชีกลาง", 120, HorizontalAlignment.Center)
            .Columns.Add("รหัสส่ง 43 แฟ้ม", 100, HorizontalAlignment.Center)
            .Columns.Add("ส่ง 43 แฟ้ม", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("การบันทึกผล", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            ' Zero-width columns stay hidden but still carry values in each row: the CLAIM flag,
            ' the raw STATUS, and the raw RESULT_TYPE and UNIT codes.
            .Columns.Add("เบิกได้", 0, HorizontalAlignment.Center)
            .Columns.Add("STATUS", 0, HorizontalAlignment.Right)
            .Columns.Add("บันทึกโดย", 150, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Center)
            .Columns.Add("RESULT_TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Loading is deferred to the timer so the form can appear first; the first tick runs the
        ' actual query.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled right after this call, so the list loads exactly once from here.
        Timer1.Interval = 100
        ShowData()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Prepares a value for use inside a single-quoted MySQL literal. Nothing and DBNull become an
    ''' empty string, and backslashes and single quotes are both doubled, so a'b\c becomes a''b\\c.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds the grid from the current filter controls. wh1 carries the WHERE keyword and the
    ''' status or send filter, wh2 the description search, and wh3 the LABTYPE filter.
    ''' </summary>
    Private Sub ShowData()
        Dim dsData As DataSet 'ประกาศเป็น DataSet
        Dim wh1 As String = ""
        Dim wh2 As String = ""
        Dim wh3 As String = ""
        Dim str1() As String
        Dim I_count As Integer

        ' opt1 keeps STATUS 1 rows, opt2 keeps STATUS 0 rows and opt4 keeps rows with SEND43 =
        ' '1'. Any other choice (opt3) leaves wh1 empty, so no status filter applies.
        If opt1.Checked = True Then
            wh1 = " WHERE A.STATUS = '1'"
        ElseIf opt2.Checked = True Then
            wh1 = " WHERE A.STATUS = '0'"
        ElseIf opt4.Checked = True Then
            wh1 = " WHERE IFNULL(SEND43,'') = '1' "
        Else
            wh1 = ""
        End If
        ' The search is a prefix match: typing ABC matches descriptions that start with ABC, not
        ' ones that merely contain it. The text goes through SqlText before being quoted.
        If txtSearch.Text <> "" Then wh2 = " AND (LAB_DESC LIKE '" & SqlText(txtSearch.Text) & "%' ) "

        ' RadioButton2 and RadioButton3 limit the list to LABTYPE 1 and 2, which DisplayData shows
        ' as ITEM and PROFILE; RadioButton1 clears this filter.
        If RadioButton1.Checked = True Then
            wh3 = ""
        ElseIf RadioButton2.Checked = True Then
            wh3 = " AND LABTYPE = '1' "
        ElseIf RadioButton3.Checked = True Then
            wh3 = " AND LABTYPE = '2' "
        End If

        ' SELECT_TABLE receives the select list, the FROM clause and the WHERE/ORDER text as
        ' separate arguments. The IFNULL wrappers turn NULLs into empty strings for DisplayData's
        ' string comparisons, and the LEFT JOIN keeps price rows whose USER_REC has no matching
        ' l_user.
        dsData = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(COLOR,'') AS COLOR" & _
                                                      ",LAB_CODE" & _
                                                      ",LABFU_CODE" & _
                                                      ",LAB_DESC" & _
                                                      ",LABPRICE" & _
                                                      ",LABCOST" & _
                                                      ",A.STATUS" & _
                                                      ",PRENAME,FNAME,LNAME" & _
                                                      ",A.D_UPDATE" & _
                                                      ",IFNULL(RESULT_TYPE,'') AS RESULT_TYPE" & _
                                                      ",IFNULL(UNIT,'') AS UNIT" & _
                                                      ",IFNULL(CSMBS,'') AS CSMBS" & _
                                                      ",IFNULL(CLAIM,'') AS CLAIM" & _
                                                      ",IFNULL(SEND43,'') AS SEND43" & _
                                                      ",IFNULL(LABTYPE,'') AS LABTYPE" & _
                                                      "", " l_labprice A LEFT JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " " & wh1 & _
                                                                                                                        wh2 & wh3 & _
                                                                                                                        " ORDER BY LAB_DESC ")

        ' With no rows, the grid is cleared here, because DisplayData is not called.
        If dsData.Tables(0).Rows.Count > 0 Then 'เช็คถ้าตารางมีค่าเท่ากับ 0 หรือไม่
            DisplayData(dsData)
            Label30.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 row by row in the column order set up in Load. Each row gets an icon, the
    ''' visible sub-items, the recorder's name, a converted update time and the hidden raw codes,
    ''' and then a background colour.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim UserName() As String = Nothing
        Dim dtStable As DataRow
        Dim chack_name As String = ""
        Dim lvt As ListViewItem
        ' ImageList1 needs at least six images: COLOR values 1 to 5 map to indexes 0 to 4, and any
        ' other value maps to index 5.
        ListView1.SmallImageList = ImageList1
        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends repainting while the rows are added.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dtStable = ds.Tables(0).Rows(i)
                If dtStable("COLOR") = "1" Then
                    lvt = ListView1.Items.Add("", 0)
                ElseIf dtStable("COLOR") = "2" Then
                    lvt = ListView1.Items.Add("", 1)
                ElseIf dtStable("COLOR") = "3" Then
                    lvt = ListView1.Items.Add("", 2)
                ElseIf dtStable("COLOR") = "4" Then
                    lvt = ListView1.Items.Add("", 3)
                ElseIf dtStable("COLOR") = "5" Then
                    lvt = ListView1.Items.Add("", 4)
                Else
                    lvt = ListView1.Items.Add("", 5)
                End If

                If dtStable("LAB_CODE") <> "" Then
                    lvt.SubItems.Add(dtStable("LAB_CODE"))
                Else
                    lvt.SubItems.Add("")
                End If
                ' LABTYPE 1 is shown as ITEM; any other non-empty value is shown as PROFILE.
                If dtStable("LABTYPE") <> "" Then
                    If dtStable("LABTYPE") = "1" Then
                        lvt.SubItems.Add("ITEM")
                    Else
                        lvt.SubItems.Add("PROFILE")
                    End If
                Else
                    lvt.SubItems.Add("")
                End If
                If dtStable("CSMBS") <> "" Then
                    lvt.SubItems.Add(dtStable("CSMBS"))
                Else
                    lvt.SubItems.Add("")
                End If
                If dtStable("LABFU_CODE") <> "" Then
                    lvt.SubItems.Add(dtStable("LABFU_CODE"))
                Else
                    lvt.SubItems.Add("")
                End If
                ' Only the exact value 1 is shown as Y; an empty or any other value leaves the
                ' cell blank.
                If dtStable("SEND43") = "1" Then
                    lvt.SubItems.Add("Y")
                Else
                    lvt.SubItems.Add("")
                End If
                If dtStable("LAB_DESC") <> "" Then
                    lvt.SubItems.Add(dtStable("LAB_DESC"))
                Else
                    lvt.SubItems.Add("")
                End If
                ' RESULT_TYPE 0, 1 and 2 are shown as number, user-defined and text; any other
                ' code leaves the cell blank.
                If IsDBNull(dtStable("RESULT_TYPE")) = False Then
                    If dtStable("RESULT_TYPE") = "0" Then
                        lvt.SubItems.Add("ตัวเลข")
                    ElseIf dtStable("RESULT_TYPE") = "1" Then
                        lvt.SubItems.Add("กำหนดเอง")
                    ElseIf dtStable("RESULT_TYPE") = "2" Then
                        lvt.SubItems.Add("ข้อความ")
                    Else
                        lvt.SubItems.Add("")
                    End If
                Else
                    lvt.SubItems.Add("")
                End If

                If IsDBNull(dtStable("UNIT")) = False Then
                    lvt.SubItems.Add(dtStable("UNIT"))
                Else
                    lvt.SubItems.Add("")
                End If
                ' Price and cost are reformatted with thousands separators and two decimals, so
                ' 1234.5 shows as 1,234.50; an empty value shows as 0.00.
                If dtStable("LABPRICE") <> "" Then
                    lvt.SubItems.Add(CDbl(dtStable("LABPRICE")).ToString("#,##0.00"))
                Else
                    lvt.SubItems.Add("0.00")
                End If
                If dtStable("LABCOST") <> "" Then
                    lvt.SubItems.Add(CDbl(dtStable("LABCOST")).ToString("#,##0.00"))
                Else
                    lvt.SubItems.Add("0.00")
                End If
                If dtStable("CLAIM") = "1" Then
                    lvt.SubItems.Add("Y")
                Else
                    lvt.SubItems.Add("")
                End If
                If dtStable("STATUS") <> "" Then
                    lvt.SubItems.Add(dtStable("STATUS"))
                Else
                    lvt.SubItems.Add("")
                End If
                ' The title prefix is resolved through SELECT_NAME_PRENAME and placed directly in
                ' front of the first name, with a space before the last name.
                If IsDBNull(dtStable("PRENAME")) = False Then
                    chack_name = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dtStable("PRENAME"))
                End If
                lvt.SubItems.Add(chack_name & dtStable("FNAME") & " " & dtStable("LNAME"))
                ' D_UPDATE is read as a yyyyMMddHHmmss string. 543 is added to its four-digit
                ' year, the remaining ten characters are appended, and the result is parsed in the
                ' current culture's calendar and shown as day, short month, year and time. A value
                ' shorter than fourteen characters makes Substring throw, which ends in the Catch
                ' below.
                lvt.SubItems.Add(Date.ParseExact(CDbl(dtStable("D_UPDATE").ToString.Substring(0, 4)) + 543 & dtStable("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                ' The hidden RESULT_TYPE and UNIT columns repeat the raw codes so other code can
                ' read them without translating the display text back.
                If IsDBNull(dtStable("RESULT_TYPE")) = False Then
                    lvt.SubItems.Add(dtStable("RESULT_TYPE"))
                Else
                    lvt.SubItems.Add("")
                End If
                If IsDBNull(dtStable("UNIT")) = False Then
                    lvt.SubItems.Add(dtStable("UNIT"))
                Else
                    lvt.SubItems.Add("")
                End If
                ' Colours are applied in sequence, so later rules win. Even rows are MintCream, a
                ' price or cost of 0.00 turns the row Orange, and STATUS 0 turns it LightPink over
                ' both.
                If lvt.Index Mod 2 = 0 Then
                    lvt.BackColor = Color.MintCream ' จัดสีสลับ
                End If
                If dtStable("LABPRICE") = "0.00" Or dtStable("LABCOST") = "0.00" Then
                    lvt.BackColor = Color.Orange
                End If
                If dtStable("STATUS") = "0" Then
                    lvt.BackColor = Color.LightPink
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdDrugDoseEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmLAB_Result
        frm.ShowDialog()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmLabReportConfig
        frm.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmLabGroup
        frm.ShowDialog()
    End Sub

    Private Sub opt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt1.Click
        ShowData()
    End Sub

    Private Sub opt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt2.Click
        ShowData()
    End Sub

    Private Sub opt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt3.Click
        ShowData()
    End Sub

    Private Sub opt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt4.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Exports the STATUS 1 price rows and every lab result into MyPCU_LAB\MyPCU_LAB.zip inside the
    ''' folder the user picks.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim zip As ZipForge
        Dim e2 As ArchiverException
        FolderBrowserDialog1.ShowDialog()
        TextBox2.Text = FolderBrowserDialog1.SelectedPath
        tmpFileName = "MyPCU_LAB"

        ' CreateDirectory does nothing if the folder already exists, so repeated exports reuse the
        ' same folder.
        IO.Directory.CreateDirectory(TextBox2.Text & "\MyPCU_LAB")
        Cursor.Current = Cursors.WaitCursor
        ' Price rows are limited to STATUS 1, while l_lab_result is taken whole because its WHERE
        ' text is blank.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' ")
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_lab_result ", "  ")
        ' The two text files are written only when at least one STATUS 1 price row exists.
        If ds1.Tables(0).Rows.Count > 0 Then
            Exp_DataANSI(TextBox2.Text & "\MyPCU_LAB\LABPRICE.txt", ds1)
            Exp_DataANSI(TextBox2.Text & "\MyPCU_LAB\LABRESULT.txt", ds2)
        End If

        zip = New ZipForge
        If IO.Directory.Exists(TextBox2.Text & "\MyPCU_LAB") Then
            Try
                zip.FileName = TextBox2.Text & "\MyPCU_LAB\MyPCU_LAB.zip"
                zip.OpenArchive(System.IO.FileMode.Create)
                ' The two names passed to AddFiles are resolved against BaseDir, the folder
                ' holding the text files.
                zip.BaseDir = TextBox2.Text & "\MyPCU_LAB\"
                zip.AddFiles("LABPRICE.txt")
                zip.AddFiles("LABRESULT.txt")
                System.IO.File.Delete(TextBox2.Text & "\MyPCU_LAB\LABPRICE.txt")
                System.IO.File.Delete(TextBox2.Text & "\MyPCU_LAB\LABRESULT.txt")
                zip.CloseArchive()
            Catch e2
                Console.WriteLine("Message: {0} Error code: {1}", e2.Message, e2.ErrorCode)
                Console.ReadLine()
            End Try
        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("ส่งออกเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Writes each row of the first table as one line, with fields joined by |, in the system
    ''' default (ANSI) encoding, overwriting any existing file. sep is empty before a row's first
    ''' field and | afterwards, so a row A,B,C becomes A|B|C, and DBNull fields write as nothing.
    ''' The writer is closed after the Catch, so the file is released even when a write throws.
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal dsx As DataSet)
        Dim sep As String = ""
        Dim sw As New StreamWriter(Path, False, Encoding.Default)
        Dim dtb As New DataTable
        Try
            dtb = dsx.Tables(0)
            For Each dr As DataRow In dtb.Rows
                For Each field As Object In dr.ItemArray
                    sw.Write(sep)
                    sep = "|"
                    sw.Write(field)
                Next
                sep = ""
                sw.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        End Try
        sw.Close()
        sw.Dispose()
        dtb.Dispose()
    End Sub

    ''' <summary>
    ''' Imports a MyPCU_LAB zip. It extracts the zip into a fresh Import folder under the program
    ''' directory, reloads both tables from the text files, then adds an L prefix to six-character
    ''' lab codes.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim FullSelected As String = ""
        Dim dlg As New OpenFileDialog
        Dim FI As System.IO.FileInfo
        Dim StrPath As String
        dlg.Filter = "zip files (*.zip)|*.*|zip files (*.zip)|*.zip"
        dlg.FilterIndex = 0
        dlg.RestoreDirectory = True
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            StrPath = dlg.FileName
            FI = New System.IO.FileInfo(StrPath)
            txtFilename.Text = FI.Name
            tmpFileName = FI.Name
            FullSelected = dlg.FileName
        End If

        If txtFilename.Text <> "" Then
            ' The Import folder is deleted with its contents and recreated before each extraction,
            ' so files from an earlier import never remain.
            If Not IO.Directory.Exists((Application.StartupPath & "\Import")) Then
                IO.Directory.CreateDirectory(Application.StartupPath & "\Import")
                ClsUnzip.unzip.ExtractArchive(FullSelected, Application.StartupPath & "\Import")
            Else
                IO.Directory.Delete((Application.StartupPath & "\Import"), True)
                IO.Directory.CreateDirectory(Application.StartupPath & "\Import")

                ClsUnzip.unzip.ExtractArchive(FullSelected, Application.StartupPath & "\Import")
            End If
        Else
            MessageBox.Show("โปรดระบุไฟล์ที่ต้องการนำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The name check is case-sensitive and runs after extraction. A file whose name does not
        ' start with MyPCU_LAB stops here, before any table is changed.
        If Not txtFilename.Text.StartsWith("MyPCU_LAB", StringComparison.Ordinal) Then
            MessageBox.Show("รูปแบบไฟล์ไม่ถูกต้อง กรุณาตรวจสอบไฟล์ที่นำเข้า!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            ' These file names match the ones Button4 puts into the archive.
            ImPortData1(Application.StartupPath & "\Import\LABPRICE.txt", "")
            ImPortData2(Application.StartupPath & "\Import\LABRESULT.txt", "")

            ' Codes exactly six characters long get an L prefix in every table listed, so 123456
            ' becomes L123456. The new length of seven keeps a second run from adding the prefix
            ' again.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_labprice", "LAB_CODE = CONCAT('L',LAB_CODE) ", " LENGTH(LAB_CODE) = 6  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab_group", "LABCODE = CONCAT('L',LABCODE) ", " LENGTH(LABCODE) = 6  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab_report", "LAB_CODE = CONCAT('L',LAB_CODE) ", " LENGTH(LAB_CODE) = 6  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab_result", "LAB_CODE = CONCAT('L',LAB_CODE) ", " LENGTH(LAB_CODE) = 6  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu", "LAB_CODE = CONCAT('L',LAB_CODE) ", " LENGTH(LAB_CODE) = 6  ")
            MessageBox.Show("นำเข้าเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ShowData()
        End If

    End Sub

    ''' <summary>
    ''' Empties l_labprice, then bulk-loads it from the pipe-delimited file through load_table4. The
    ''' truncate runs before the Try, so if the load fails the table stays empty and only the error
    ''' text is shown.
    ''' </summary>
    Private Sub ImPortData1(ByVal Path As String, ByVal File As String)
        Dim Table As String = ""

        Table = "l_labprice"
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(Table)
        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table4(Path, Table, "")
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as ImPortData1, applied to l_lab_result.
    ''' </summary>
    Private Sub ImPortData2(ByVal Path As String, ByVal File As String)
        Dim Table As String = ""

        Table = "l_lab_result"
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(Table)
        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table4(Path, Table, "")
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid once frmMapLab closes.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim frm As New frmMapLab
        frm.ShowDialog()
        ShowData()
    End Sub

    ''' <summary>
    ''' lLabCode is cleared before and after the dialog so the edit form opens with no code chosen,
    ''' and lLabType is set to 1. Button7 does the same with 2, and editing uses 3.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        lLabCode = ""
        lLabType = "1"
        Dim frm As New frmLABedit
        frm.ShowDialog()
        lLabCode = ""
        ShowData()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        lLabCode = ""
        lLabType = "2"
        Dim frm As New frmLABedit
        frm.ShowDialog()
        lLabCode = ""
        ShowData()
    End Sub

    ''' <summary>
    ''' Editing needs a code already picked by clicking a row; without one, a warning is shown and
    ''' no form opens.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If lLabCode = "" Then
            MessageBox.Show("กรุณาเลือกรายการที่ต้องการแก้ไขก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        lLabType = "3"
        Dim frm As New frmLABedit
        frm.ShowDialog()
        lLabCode = ""
        ShowData()
    End Sub

    ''' <summary>
    ''' Copies the code column (sub-item 1) of the selected rows into lLabCode; when several rows
    ''' are selected, the last one wins.
    ''' </summary>
    Private Sub ListView1Action()
        Dim lv As ListViewItem
        For I As Integer = 0 To ListView1.SelectedItems.Count - 1
            lv = ListView1.SelectedItems.Item(I)
            lLabCode = lv.SubItems(1).Text

        Next
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Picks the clicked row and opens the edit form in mode 3, like Button8, then clears the code
    ''' and reloads the grid.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
        lLabType = "3"
        Dim frm As New frmLABedit
        frm.ShowDialog()
        lLabCode = ""
        ShowData()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Pressing Enter in the search box runs the same search as the button.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cmdSearch_Click(cmdSearch, New System.EventArgs())
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds m_labfu from m_lab for price items flagged SEND43 = '1' whose LABFU_CODE exists in
    ''' l_lab.
    ''' </summary>
    Private Sub cmdLabfu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabfu.Click

        Dim ds As DataSet
        Dim dsLab As DataSet
        Dim ds2 As DataSet
        Dim LAB_CODE As String
        Dim LABFU_CODE As String
        Dim i, j As Integer
        Dim pid, seq, dateserv, labcode, labfu As String
        Dim wh As String
        Dim strID() As String

        Cursor.Current = Cursors.WaitCursor

        ' Rows that have a result, or have STATUS_AF 0 or 8, are removed first, so they are
        ' rebuilt from m_lab on every run.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_labfu", " WHERE IFNULL(LABRESULT,'') <> '' OR STATUS_AF IN('0','8') ")

        ' The inner join drops price items whose LABFU_CODE has no entry in l_lab.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" a.LAB_CODE,LABFU_CODE ", " l_labprice a JOIN l_lab b ON(a.LABFU_CODE = b.LAB_CODE)  ", " WHERE SEND43 = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            For j = 0 To ds.Tables(0).Rows.Count - 1
                LAB_CODE = ds.Tables(0).Rows(j)("LAB_CODE")
                LABFU_CODE = ds.Tables(0).Rows(j)("LABFU_CODE")

                ' Every m_lab row for this lab code is first marked STATUS_AF 2, and rows copied
                ' below are then set to 1. After a run, 1 means the row was copied in this pass,
                ' and 2 means it had no result or the lookup found an existing m_labfu row.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab ", " STATUS_AF = '2' ", " LAB_CODE = '" & SqlText(LAB_CODE) & "'  ")

                dsLab = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", " m_lab ", " WHERE STATUS_AF = '2' AND LAB_CODE = '" & SqlText(LAB_CODE) & "' AND IFNULL(LABRESULT,'') <> ''")
                If dsLab.Tables(0).Rows.Count > 0 Then
                    For i = 0 To dsLab.Tables(0).Rows.Count - 1

                        ' pid holds the m_lab ROWID; it is used both in the m_labfu lookup and in
                        ' the STATUS_AF update below.
                        pid = dsLab.Tables(0).Rows(i)("ROWID")
                        seq = dsLab.Tables(0).Rows(i)("SEQ")
                        labcode = dsLab.Tables(0).Rows(i)("PID") 'รหัสห้องปฏิบัติการ
                        dateserv = dsLab.Tables(0).Rows(i)("DATE_SERV") 'วันที่บริการ

                        ' An m_labfu row is inserted only when this lookup, which ignores
                        ' STATUS_AF 8 rows, returns nothing.
                        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" SEQ ", " m_labfu ", " WHERE PID = '" & SqlText(pid) & "' AND DATE_SERV = '" & SqlText(dateserv) & "' AND SEQ = '" & SqlText(seq) & "' AND LABTEST = '" & SqlText(LABFU_CODE) & "' AND STATUS_AF <> '8' ")
                        If ds2.Tables(0).Rows.Count = 0 Then
                            ' HOSPCODE comes from vHcode, LABPLACE from the m_lab HOSPCODE and
                            ' LABTEST from the mapped LABFU_CODE. CHARGEITEM, STATUS_AF and
                            ' FILE_ID are fixed at 07, 2 and 2.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table _
                             ("m_labfu (HOSPCODE,LABPLACE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,FILE_ID)" _
                           , "'" & vHcode & "','" & SqlText(dsLab.Tables(0).Rows(i)("HOSPCODE")) & "','" & SqlText(dsLab.Tables(0).Rows(i)("PID")) & "'" _
                           & ",'" & SqlText(dsLab.Tables(0).Rows(i)("SEQ")) & "','" & SqlText(dsLab.Tables(0).Rows(i)("DATE_SERV")) & "','" & SqlText(LABFU_CODE) & "','" & SqlText(dsLab.Tables(0).Rows(i)("LABRESULT")) & "'" _
                           & ",'" & SqlText(dsLab.Tables(0).Rows(i)("D_UPDATE")) & "','" & SqlText(dsLab.Tables(0).Rows(i)("USER_REC")) & "'" _
                           & ",'" & SqlText(dsLab.Tables(0).Rows(i)("PRICE")) & "','" & SqlText(dsLab.Tables(0).Rows(i)("COST")) & "','" & SqlText(dsLab.Tables(0).Rows(i)("PAYPRICE")) & "','07','2','2'")

                            ' Marks the source m_lab row as copied in this pass.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab ", " STATUS_AF = '1' ", " ROWID = '" & SqlText(pid) & "'  ")
                        End If
                    Next
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK)

    End Sub

    ''' <summary>
    ''' The LABTYPE radio buttons refresh the grid as soon as one is clicked.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ShowData()
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ShowData()
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        ShowData()
    End Sub
End Class
