' Imports a zipped text report of chronic-disease records into the m_chi_chronic table and lists
' the report numbers already stored there. On load, ShowData reads the distinct REP values and
' DisplayData fills the one-column list. Browsing unzips the chosen archive into an ImportREP
' folder under the startup path, cuts a report number from the file name into tmpREP and previews
' the text. The report button depends on that state: it stays disabled until a browse completes,
' refuses a REP already in the table, inserts each new matching data line and then refreshes the
' list.
Imports FenvaTro.ModVariable
Imports System.Text
Imports System.IO
Imports MySql.Data.MySqlClient

Public Class frmInputChiChronic
    Dim tmpFilename As String = ""
    Dim tmpFilepath As String = ""
    ''' <summary>
    ''' Report number cut from the zip file name by cmdBrowse_Click. cmdReport_Click uses it for the
    ''' already-imported check and as the REP value of every inserted row.
    ''' </summary>
    Dim tmpREP As String = ""
    Private Sub frmInputChiChronic_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Kept off until cmdBrowse_Click has extracted a file and set tmpREP, so an import cannot
        ' run without them.
        cmdReport.Enabled = False
        'ไฟล์นำเข้า
        With ListView1
            .Columns.Add("เลขที่งวด", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ShowData()
    End Sub
    Private Sub ShowData()
        ' Reads only the REP column, grouped so each report number appears once, highest first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REP", " m_chi_chronic ", " GROUP BY REP ORDER BY REP DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row() As String = Nothing
        Dim li As ListViewItem
        Dim KeyID As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    If .Item("REP") <> "" Then
                        li = ListView1.Items.Add(.Item("REP"))
                    Else
                        li = ListView1.Items.Add("")
                    End If
                    ' Shades alternate rows by index, so rows 0, 2, 4 get MintCream and 1, 3, 5
                    ' keep the default colour.
                    If li.Index Mod 2 = 0 Then
                        li.BackColor = Color.MintCream
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Escapes the value so it can sit inside the single-quoted literals that cmdReport_Click
    ''' concatenates into its SQL text.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return MySqlHelper.EscapeString(value)
    End Function

    Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click
        Dim tmpString As String()
        Dim openFileDialog As New OpenFileDialog()
        With openFileDialog
            .Filter = "zip files (*.zip)|*.*|zip files (*.zip)|*.zip"
            .FilterIndex = 0
            .RestoreDirectory = True
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim fileName As String = openFileDialog.FileName
                Dim fi As FileInfo = New FileInfo(fileName)
                txtFilename.Text = fi.Name
                tmpFilename = fi.Name
                tmpFilepath = openFileDialog.FileName
            End If
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If txtFilename.Text <> "" Then
            ' Takes the four characters at zero-based positions 11 to 14 of the file name. For a
            ' name like ABCDEFGHIJK1234.zip, tmpREP becomes 1234. A name shorter than 15
            ' characters throws here.
            tmpREP = txtFilename.Text.Substring(11, 4)
            If Directory.Exists(Application.StartupPath & "\ImportREP") = False Then
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ImportREP")
                ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
            Else
                ' Deleting and recreating the folder removes files from an earlier import, so only
                ' the current archive's contents are read.
                System.IO.Directory.Delete(Application.StartupPath & "\ImportREP", True)
                System.IO.Directory.CreateDirectory(Application.StartupPath & "\ImportREP")
                ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\ImportREP")
            End If

        Else
            MessageBox.Show("โปรดระบุไฟล์ที่ต้องการนำเข้าก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdBrowse.Focus()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        RichTextBox1.Text = ""
        Dim sw As String = ""
        ' Expects a text file inside the archive with the zip's name, "zip" replaced by "txt" and
        ' lower-cased. The content is split on CRLF.
        tmpString = Split(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ImportREP\" & txtFilename.Text.Replace("zip", "txt").ToLower, Encoding.Default), Microsoft.VisualBasic.vbCrLf)
        Dim numberOfRows As Integer = tmpString.Count() - 1
        For i As Integer = 0 To numberOfRows
            ' Lines starting with "*| C" are left out of the preview only.
            If tmpString(i).StartsWith("*| C") = False Then
                sw &= tmpString(i) & vbCrLf
            End If
        Next
        RichTextBox1.Text = sw
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        cmdReport.Enabled = True

    End Sub

    Private Sub cmdReport_Click(sender As System.Object, e As System.EventArgs) Handles cmdReport.Click
        Dim tmpString As String()
        Dim sw As String = ""
        ' Any existing row with this REP aborts the whole import, so a report file can be loaded
        ' only once.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chi_chronic ", " WHERE REP = '" & SqlText(tmpREP) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไฟล์นี้มีการนำเข้าแล้ว ไม่สามารถนำเข้าได้อีก!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        sw = ""
        ' Rereads the extracted file rather than the preview, so edits made in RichTextBox1 do not
        ' change what is imported.
        tmpString = Split(My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\ImportREP\" & txtFilename.Text.Replace("zip", "txt"), Encoding.Default), Microsoft.VisualBasic.vbCrLf)
        Dim numberOfRows As Integer = tmpString.Count() - 1
        For i As Integer = 0 To numberOfRows
            ' Only lines ending with vHcode count as data. The header line beginning "รหัส ร.พ."
            ' is excluded even if it ends that way.
            If tmpString(i).EndsWith(vHcode) And tmpString(i).StartsWith("รหัส ร.พ.") = False Then
                sw &= tmpString(i) & vbCrLf
                ' All spaces are stripped before splitting on commas, including spaces inside
                ' fields. Field 0 is ignored and fields 1 to 9 are mapped to columns. A line with
                ' fewer than ten fields throws.
                Dim tmp1 As String = tmpString(i).Replace(" ", "")
                Dim txtline() As String = tmp1.Split(","c)
                Dim tmpREP1 As String = SqlText(tmpREP)
                Dim tmpREPID As String = SqlText(txtline(1))
                Dim tmpHN As String = SqlText(txtline(2))
                Dim tmpINVNO As String = SqlText(txtline(3))
                Dim tmpPID As String = SqlText(txtline(4))
                Dim tmpDX As String = SqlText(txtline(5))
                Dim tmpDrug As String = SqlText(txtline(6))
                Dim tmpDTTRAN As String = SqlText(txtline(7))
                Dim tmpHMAIN As String = SqlText(txtline(8))
                Dim tmpHCODE As String = SqlText(txtline(9))
                ' A record already stored with the same PID, DX, HMAIN and INVNO is skipped, even
                ' if it came from a different REP.
                Dim dsChi As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chi_chronic ", "  WHERE PID = '" & tmpPID & "' AND DX = '" & tmpDX & "' AND HMAIN = '" & tmpHMAIN & "' AND INVNO = '" & tmpINVNO & "'  ")
                If dsChi.Tables(0).Rows.Count = 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_chi_chronic (REP,REPID,HN,INVNO,PID,DX,DRUG,DTTRAN,HMAIN,HCODE)", " '" & tmpREP1 & "','" & tmpREPID & "','" & tmpHN & "','" & tmpINVNO & "','" & tmpPID & "','" & tmpDX & "','" & tmpDrug & "','" & tmpDTTRAN & "','" & tmpHMAIN & "','" & tmpHCODE & "' ")
                End If
            End If

        Next
        ' Reloads the list so the newly imported REP appears.
        ShowData()
    End Sub
End Class
