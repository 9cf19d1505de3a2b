' Previews claim report archives and imports their records into the database. The browse handler
' takes a zip file and reads a type tag and a report number from fixed positions in its name. It
' extracts the archive into an ImportREP folder under the startup path and shows the matching BIL
' text file in two panes. The save handler is enabled only after a preview; it reads the same
' extracted file again, writes its A and C records to m_chi_rep_a and, for SOCDBIL files, error
' codes to l_ssop_error, then logs the report number in r_files_import_chi. The form fields carry
' the name, tag and report number from the browse handler to the save and checkbox handlers, so
' those handlers rely on an earlier browse.
Imports System.IO

Public Class frmImportChiREP
    Dim tmpFilename As String = ""
    ''' <summary>
    ''' Full path of the chosen archive; the browse handler extracts from it even when the dialog is
    ''' cancelled, so a cancel re-extracts the previous choice.
    ''' </summary>
    Dim tmpFilepath As String = ""
    ''' <summary>
    ''' Report number cut from the file name: seven characters for SOCDBIL files, four for any other
    ''' type. The save handler uses it both for the duplicate check and for the REP column.
    ''' </summary>
    Dim tmpREP As String = ""
    ''' <summary>
    ''' Seven-character tag taken from positions 6 to 12 of the file name; only the value SOCDBIL
    ''' changes the field layout and the error-code step.
    ''' </summary>
    Dim typeREP As String = ""
    Private Sub frmImportChiREP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Saving stays off until a preview has extracted the files and set the report number and
        ' type tag.
        cmdReport.Enabled = False
        With ListView1
            .Columns.Add("เลขที่งวด", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ShowData()
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        ' Lists every report number already logged by the save handler, in descending order; with
        ' no rows the list is cleared instead of rebuilt.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_import_chi ", " ORDER BY REP_NO DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    'แสดงข้อมูลใน listview
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim i, row As Integer
        Dim arInfo(), tmpKey As String
        arInfo = Nothing
        Dim dr As DataRow
        Dim itmX As ListViewItem
        tmpKey = ""
        Try
            ' แสดงเลขที่เอกสาร
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            ' BeginUpdate before the loop suspends redrawing while the rows are added one by one.
            For row = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(row)
                If dr("REP_NO") <> "" Then
                    itmX = ListView1.Items.Add(dr("REP_NO"))
                Else
                    itmX = ListView1.Items.Add("")
                End If
                ' Rows at index 0, 2, 4 get a pale background, which gives the list alternating
                ' row colours.
                If (itmX.Index Mod 2 = 0) Then itmX.BackColor = Color.MintCream
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each backslash and single quote so a value can sit inside a quoted SQL literal; for
    ''' example O'K\1 becomes O''K\\1. Nothing passes through unchanged.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Dim xSaveFile As New OpenFileDialog()
        ' The first filter entry matches every file, so the dialog does not limit the choice to
        ' zip archives.
        xSaveFile.Filter = "zip files (*.zip)|*.*|zip files (*.zip)|*.zip"
        xSaveFile.FilterIndex = 0
        xSaveFile.RestoreDirectory = True
        If xSaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim file As String = xSaveFile.FileName
            Dim info As New System.IO.FileInfo(file)
            txtFilename.Text = info.Name
            tmpFilename = info.Name
            tmpFilepath = xSaveFile.FileName
        End If
        Cursor.Current = Cursors.WaitCursor
        If txtFilename.Text <> "" Then
            ' Example name ABCDEFSOCDBIL_1234567.ZIP: Substring(6,7) gives SOCDBIL and
            ' Substring(14,7) gives 1234567; with another tag Substring(14,4) would give 1234.
            ' Names shorter than 18 or 21 characters throw ArgumentOutOfRangeException here.
            typeREP = txtFilename.Text.Substring(6, 7)
            If typeREP = "SOCDBIL" Then
                tmpREP = txtFilename.Text.Substring(14, 7)
            Else
                tmpREP = txtFilename.Text.Substring(14, 4)
            End If
            If Directory.Exists(Application.StartupPath & "\ImportREP") = False Then
                Directory.CreateDirectory(Application.StartupPath & "\ImportREP")             ' ถ้ายังไม่มี folder ชื่อ ให้สร้างขึ้นมา
                ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
            Else
                ' The folder is deleted and recreated before each extraction, so only the current
                ' archive's files are in it when the later reads build their paths.
                Directory.Delete(Application.StartupPath & "\ImportREP", True)
                Directory.CreateDirectory(Application.StartupPath & "\ImportREP")
                ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
            End If
        Else
            MessageBox.Show("โปรดระบุไฟล์ที่ต้องการนำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdBrowse.Focus()
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        'อ่านไฟล์ BIL มาแสดง
        RichTextBox1.Text = ""
        RichTextBox2.Text = ""
        Dim tmpTXT As String = ""
        Dim tmpTXT2 As String = ""
        ' The BIL name comes from the zip name by a case-sensitive replacement of ZIP with BIL.
        ' Encoding.Default reads the text with the system code page, and the text is split on
        ' CRLF.
        Dim lines() As String = Strings.Split(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ImportREP\" & txtFilename.Text.Replace("ZIP", "BIL"), System.Text.Encoding.Default), vbCrLf)
        Dim s As Integer = 1
        For i As Integer = 0 To lines.Count - 1
            ' The first pane shows every line except the C records.
            If lines(i).StartsWith("*| C") = False Then
                tmpTXT = tmpTXT & lines(i) & vbCrLf
            End If
        Next
        RichTextBox1.Text = tmpTXT

        Dim lines2() As String = Strings.Split(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ImportREP\" & txtFilename.Text.Replace("ZIP", "BIL"), System.Text.Encoding.Default), vbCrLf)
        Dim s2 As Integer = 1
        For i2 As Integer = 0 To lines2.Count - 1
            ' The second pane shows the C records, lines that start with two dashes, and lines
            ' that start with C, R, S, T or W; the SOCDBIL save path reads the last group as error
            ' codes.
            If lines2(i2).StartsWith("*| C") = True Or lines2(i2).StartsWith("--") = True Or lines2(i2).StartsWith("C") = True Or lines2(i2).StartsWith("R") = True Or lines2(i2).StartsWith("S") = True Or lines2(i2).StartsWith("T") = True Or lines2(i2).StartsWith("W") = True Then
                tmpTXT2 = tmpTXT2 & lines2(i2) & vbCrLf
            End If
        Next
        RichTextBox2.Text = tmpTXT2
        Cursor.Current = Cursors.Default
        ' Enabled only once extraction and both reads have finished without an exception.
        cmdReport.Enabled = True
    End Sub

    'บันทึก
    Private Sub cmdReport_Click(sender As Object, e As EventArgs) Handles cmdReport.Click
        Dim ds As DataSet
        ' A report number already in the log table stops the whole import, so each report can be
        ' saved only once.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_import_chi ", " WHERE REP_NO = '" & SqlText(tmpREP) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then  'ถ้ามีการนำเข้่า rep แล้วจะไม่สามารถนำเข้าอีก
            MessageBox.Show("ไฟล์นี้มีการนำเข้าแล้ว ไม่สามารถนำเข้าได้อีก!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim tmpTXT As String = ""
        Dim lines() As String = Strings.Split(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ImportREP\" & txtFilename.Text.Replace("ZIP", "BIL"), System.Text.Encoding.Default), vbCrLf)
        Dim s As Integer = 1
        For i As Integer = 0 To lines.Count - 1
            ' A and C records share one parsing method: replace bars with commas, strip every
            ' space, then split on commas. A line starting with an asterisk, a bar and A gives
            ' datas(0) = "*" and datas(1) = the station field.
            If lines(i).StartsWith("*| A") = True Then
                If typeREP = "SOCDBIL" Then
                    tmpTXT = tmpTXT & lines(i) & vbCrLf
                    Dim datas() As String = lines(i).Replace("|", ",").Replace(" ", "").Split(",")
                    ' This split is on the bar only and keeps spaces, so commas inside a field do
                    ' not shift its indexes as they do in datas.
                    Dim detail() As String = lines(i).Split("|")
                    Dim REP, STATION, LINE_NO, HCODE, HMAIN, AUTHEN_CODE, DTTRAN, INVNO, PID, AMOUNT, CLAIMAMOUNT, CHECKCODE As String
                    REP = tmpREP
                    STATION = datas(1)
                    LINE_NO = datas(2)
                    HCODE = datas(3)
                    HMAIN = datas(4)
                    AUTHEN_CODE = datas(5)
                    DTTRAN = datas(6)
                    INVNO = datas(7)
                    PID = datas(8)
                    AMOUNT = datas(9)
                    CLAIMAMOUNT = datas(10)
                    CHECKCODE = detail(2).Replace(" ", "")
                    ' Rows with the same invoice number whose station starts with C are removed
                    ' first. An existing row with any other station then blocks the insert below,
                    ' so that row stays while C rows are replaced.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_chi_rep_a", " WHERE INVNO = '" & SqlText(INVNO) & "' AND STATION LIKE 'C%' ")

                    Dim ds7 As DataSet
                    ds7 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chi_rep_a ", " WHERE INVNO = '" & SqlText(INVNO) & "' ")
                    If ds7.Tables(0).Rows.Count = 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_chi_rep_a (REP,STATION,LINE_NO,HCODE,HMAIN,AUTHEN_CODE,DTTRAN,INVNO,PID,AMOUNT,CLAIMAMOUNT,CHECKCODE )", " '" & SqlText(REP) & "','" & SqlText(STATION) & "','" & SqlText(LINE_NO) & "','" & SqlText(HCODE) & "','" & SqlText(HMAIN) & "','" & SqlText(AUTHEN_CODE) & "','" & SqlText(DTTRAN) & "','" & SqlText(INVNO) & "','" & SqlText(PID) & "','" & SqlText(AMOUNT) & "','" & SqlText(CLAIMAMOUNT) & "','" & SqlText(CHECKCODE) & "' ")
                    End If
                Else
                    tmpTXT = tmpTXT & lines(i) & vbCrLf
                    Dim datas() As String = lines(i).Replace("|", ",").Replace(" ", "").Split(",")
                    Dim detail() As String = lines(i).Split("|")
                    Dim REP, STATION, LINE_NO, DTTRAN, INVNO, PID, AMOUNT, CLAIMAMOUNT, CHECKCODE As String
                    REP = tmpREP
                    STATION = datas(1)
                    LINE_NO = datas(2)
                    ' Non-SOCDBIL files use another layout: fields 3, 6 and 8 are skipped,
                    ' underscores are stripped from the invoice and PID, and field 9 fills both
                    ' amount columns.
                    DTTRAN = datas(4)
                    INVNO = datas(5).Replace("_", "")
                    PID = datas(7).Replace("_", "")
                    AMOUNT = datas(9)
                    CLAIMAMOUNT = datas(9)
                    CHECKCODE = detail(2).Replace(" ", "")
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_chi_rep_a", " WHERE INVNO = '" & SqlText(INVNO) & "' AND STATION LIKE 'C%' ")

                    Dim ds7 As DataSet
                    ds7 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chi_rep_a ", " WHERE INVNO = '" & SqlText(INVNO) & "' ")
                    If ds7.Tables(0).Rows.Count = 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_chi_rep_a (REP,STATION,LINE_NO,DTTRAN,INVNO,PID,AMOUNT,CLAIMAMOUNT,CHECKCODE )", " '" & SqlText(REP) & "','" & SqlText(STATION) & "','" & SqlText(LINE_NO) & "','" & SqlText(DTTRAN) & "','" & SqlText(INVNO) & "','" & SqlText(PID) & "','" & SqlText(AMOUNT) & "','" & SqlText(CLAIMAMOUNT) & "','" & SqlText(CHECKCODE) & "' ")
                    End If
                End If
            End If
            ' C records are handled as A records, except that here SOCDBIL copies field 9 into
            ' both amounts and the other type takes CLAIMAMOUNT from field 10.
            If lines(i).StartsWith("*| C") = True Then
                If typeREP = "SOCDBIL" Then
                    tmpTXT = tmpTXT & lines(i) & vbCrLf
                    Dim datas() As String = lines(i).Replace("|", ",").Replace(" ", "").Split(",")
                    Dim detail() As String = lines(i).Split("|")
                    Dim REP, STATION, LINE_NO, HCODE, HMAIN, AUTHEN_CODE, DTTRAN, INVNO, PID, AMOUNT, CLAIMAMOUNT, CHECKCODE As String
                    REP = tmpREP
                    STATION = datas(1)
                    LINE_NO = datas(2)
                    HCODE = datas(3)
                    HMAIN = datas(4)
                    AUTHEN_CODE = datas(5)
                    DTTRAN = datas(6)
                    INVNO = datas(7)
                    PID = datas(8)
                    AMOUNT = datas(9)
                    CLAIMAMOUNT = datas(9)
                    CHECKCODE = detail(2).Replace(" ", "")
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_chi_rep_a", " WHERE INVNO = '" & SqlText(INVNO) & "' AND STATION LIKE 'C%' ")

                    Dim ds7 As DataSet
                    ds7 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chi_rep_a ", " WHERE INVNO = '" & SqlText(INVNO) & "' ")
                    If ds7.Tables(0).Rows.Count = 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_chi_rep_a (REP,STATION,LINE_NO,HCODE,HMAIN,AUTHEN_CODE,DTTRAN,INVNO,PID,AMOUNT,CLAIMAMOUNT,CHECKCODE )", " '" & SqlText(REP) & "','" & SqlText(STATION) & "','" & SqlText(LINE_NO) & "','" & SqlText(HCODE) & "','" & SqlText(HMAIN) & "','" & SqlText(AUTHEN_CODE) & "','" & SqlText(DTTRAN) & "','" & SqlText(INVNO) & "','" & SqlText(PID) & "','" & SqlText(AMOUNT) & "','" & SqlText(CLAIMAMOUNT) & "','" & SqlText(CHECKCODE) & "' ")
                    End If
                Else
                    tmpTXT = tmpTXT & lines(i) & vbCrLf
                    Dim datas() As String = lines(i).Replace("|", ",").Replace(" ", "").Split(",")
                    Dim detail() As String = lines(i).Split("|")
                    Dim REP, STATION, LINE_NO, DTTRAN, INVNO, PID, AMOUNT, CLAIMAMOUNT, CHECKCODE As String
                    REP = tmpREP
                    STATION = datas(1)
                    LINE_NO = datas(2)
                    DTTRAN = datas(4)
                    INVNO = datas(5).Replace("_", "")
                    PID = datas(7).Replace("_", "")
                    AMOUNT = datas(9)
                    CLAIMAMOUNT = datas(10)
                    CHECKCODE = detail(2).Replace(" ", "")
                    ' Because of the delete step, importing a new C record for an invoice replaces
                    ' the earlier C row for that invoice.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_chi_rep_a", " WHERE INVNO = '" & SqlText(INVNO) & "' AND STATION LIKE 'C%' ")

                    Dim ds7 As DataSet
                    ds7 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chi_rep_a ", " WHERE INVNO = '" & SqlText(INVNO) & "' ")
                    If ds7.Tables(0).Rows.Count = 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_chi_rep_a (REP,STATION,LINE_NO,DTTRAN,INVNO,PID,AMOUNT,CLAIMAMOUNT,CHECKCODE )", " '" & SqlText(REP) & "','" & SqlText(STATION) & "','" & SqlText(LINE_NO) & "','" & SqlText(DTTRAN) & "','" & SqlText(INVNO) & "','" & SqlText(PID) & "','" & SqlText(AMOUNT) & "','" & SqlText(CLAIMAMOUNT) & "','" & SqlText(CHECKCODE) & "' ")
                    End If
                End If
            End If
            If typeREP = "SOCDBIL" Then
                ' Lines starting with C, R, S, T or W are treated as error-code lines only in
                ' SOCDBIL files. C records start with an asterisk, so they never reach this
                ' branch.
                If lines(i).StartsWith("C") = True Or lines(i).StartsWith("R") = True Or lines(i).StartsWith("S") = True Or lines(i).StartsWith("T") = True Or lines(i).StartsWith("W") = True Then
                    ' Text before the first colon becomes the code and text after it the
                    ' description, both with every space removed; text after a second colon is
                    ' dropped, and a line with no colon throws at detail(1).
                    Dim detail() As String = lines(i).Split(":")
                    Dim ERROR_CODE, ERROR_DESC As String
                    ERROR_CODE = detail(0).Replace(" ", "")
                    ERROR_DESC = detail(1).Replace(" ", "")

                    Dim ds7 As DataSet
                    ds7 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_ssop_error ", " WHERE ERROR_CODE = '" & SqlText(ERROR_CODE) & "' ")
                    ' An error code is added only if it is missing, so the description stored
                    ' first is kept.
                    If ds7.Tables(0).Rows.Count = 0 Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" l_ssop_error (ERROR_CODE,ERROR_DESC )", " '" & SqlText(ERROR_CODE) & "','" & SqlText(ERROR_DESC) & "' ")
                    End If
                End If
            End If

        Next
        ' The first four characters of the server time string are read as a number and 543 is
        ' subtracted, then the next ten characters are appended; a leading 3000 becomes 2457.
        Dim vDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Written only after the loop, so an exception in the loop leaves the earlier record
        ' inserts in place with no log row, and the report can be imported again.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" r_files_import_chi (FILENAME,REP_NO,USER_REC,D_UPDATE)", " '" & SqlText(txtFilename.Text) & "','" & SqlText(tmpREP) & "','" & SqlText(vUSERID) & "','" & SqlText(vDate) & "' ")
        ShowData()
    End Sub

    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        ' The two checkboxes act as a pair: clicking either one checks it and unchecks the other.
        CheckBox1.Checked = True
        CheckBox2.Checked = False
        Cursor.Current = Cursors.WaitCursor
        RichTextBox2.Text = ""
        Dim tmpTXT As String = ""
        ' Reloads the second pane with the same filter the preview uses, from the folder the
        ' browse handler filled.
        Dim lines2() As String = Strings.Split(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ImportREP\" & txtFilename.Text.Replace("ZIP", "BIL"), System.Text.Encoding.Default), vbCrLf)
        Dim s2 As Integer = 1
        For i2 As Integer = 0 To lines2.Count - 1
            If lines2(i2).StartsWith("*| C") = True Or lines2(i2).StartsWith("--") = True Or lines2(i2).StartsWith("C") = True Or lines2(i2).StartsWith("R") = True Or lines2(i2).StartsWith("S") = True Or lines2(i2).StartsWith("T") = True Or lines2(i2).StartsWith("W") = True Then
                tmpTXT = tmpTXT & lines2(i2) & vbCrLf
            End If
        Next
        RichTextBox2.Text = tmpTXT
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        CheckBox1.Checked = False
        CheckBox2.Checked = True
        Cursor.Current = Cursors.WaitCursor
        RichTextBox2.Text = ""
        Dim tmpTXT As String = ""
        ' For SOCDBIL files the SOCDDIS file from the same archive is shown in full. For other
        ' types the second replacement changes nothing, so the whole BIL file is shown.
        Dim lines2() As String = Strings.Split(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ImportREP\" & txtFilename.Text.Replace("ZIP", "BIL").Replace("SOCDBIL", "SOCDDIS"), System.Text.Encoding.Default), vbCrLf)
        Dim s2 As Integer = 1
        For i2 As Integer = 0 To lines2.Count - 1
            tmpTXT = tmpTXT & lines2(i2) & vbCrLf
        Next
        RichTextBox2.Text = tmpTXT
        Cursor.Current = Cursors.Default
    End Sub
End Class
