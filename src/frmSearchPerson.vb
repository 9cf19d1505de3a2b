' A person search dialog that queries m_person through ClsBusiness.Lc_Business.SELECT_TABLE and
' lists the matches in ListView1. The user picks a mode (CID, PID or name) and enters text.
' cmdSearch_Click checks the input and builds a WHERE clause from the mode and the discharge radio
' buttons, then hands the DataSet to DisplayData to fill the rows. Double-clicking a row copies
' that row's CID cell into the shared pROWID and closes the form, so the caller reads pROWID
' afterwards. cmdHomeSearch_Click lists the people whose HID equals the shared hHID instead.
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Public Class frmSearchPerson

    'LISTVIEW
    Private Sub frmSearchPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' กำหนดรูปแบบและชื่อหัวข้อในลิสต์วิว
        With Me.ListView1
            ' The untitled first column is 30 wide and shows only the image that DisplayData picks
            ' from ImageList1 by SEX.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            ' PID has width 0, so it is hidden, but it still takes SubItems(1). That keeps the CID
            ' text at SubItems(2), the index that ListView1_DoubleClick reads.
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            ' The age column gets only the whole-year count from DisplayData, not the full
            ' years/months/days text.
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

      
        txtNAME.Select()

    End Sub

#Region "OPTION_CLICK"
    Private Sub optCID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCID.Click
        txtCID.Select()
    End Sub

    Private Sub optHN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHN.Click
        txtPID.Select()
    End Sub

    Private Sub optName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optName.Click
        txtNAME.Select()
    End Sub

    ''' <summary>
    ''' Clicking a text box checks its matching option, so the search mode follows the box being
    ''' typed in. txtPID belongs to optHN.
    ''' </summary>
    Private Sub txtPID_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtPID.Click
        optHN.Checked = True
    End Sub
    Private Sub txtCID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCID.Click
        optCID.Checked = True
    End Sub
    Private Sub txtLNAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLNAME.Click
        optName.Checked = True
    End Sub
    Private Sub txtNAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNAME.Click
        optName.Checked = True
    End Sub

#End Region
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click


        ' One of the three modes must be checked, because the WHERE fragment below is chosen by
        ' mode.
        If Not optCID.Checked And Not optHN.Checked And Not optName.Checked Then
            MessageBox.Show("กรุณาเลือกวิธีการค้นหาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor ' Turns the cursor into the load symbol while search is going on
        Me.ListView1.Items.Clear()
        Me.ListView1.SmallImageList = Me.ImageList1

        '==================================================
        '   ตรวจสอบเงื่อนไขในการค้นหา
        '==================================================
        Dim oSQL, oWHERE, oDISCHARGE As String
        Dim Myds As DataSet

        ' Underscores, dashes and spaces are removed before the empty test, so a box holding only
        ' those characters counts as empty. The same stripping happens again when the CID filter
        ' is built.
        If optCID.Checked And txtCID.Text.Replace("_", "").Replace("-", "").Replace(" ", "") = "" Then
            MessageBox.Show("กรุณาใส่เลขประชาชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCID.Select()
            Exit Sub
        End If

        If optHN.Checked And txtPID.Text = "" Then
            MessageBox.Show("กรุณาใส่ PID ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCID.Select()
            Exit Sub
        End If

        ' Name mode needs at least one of the two boxes; either one alone is enough.
        If optName.Checked And txtNAME.Text = "" And txtLNAME.Text = "" Then
            MessageBox.Show("กรุณาใส่ชื่อหรือนามสกุลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtNAME.Select()
            Exit Sub
        End If

        ' The fragments are reset so that a mode or radio button with no match adds nothing to the
        ' query.
        oSQL = "" : oWHERE = "" : oDISCHARGE = ""
        If optCID.Checked Then
            ' The CID text is passed through Encode before it is quoted, so the match runs against
            ' the stored encoded form. The trailing % makes it a prefix match.
            oWHERE = " AND CID LIKE '" & QuoteLiteral(Encode(txtCID.Text.Replace("_", "").Replace("-", "").Replace(" ", ""))) & "%' "
        ElseIf optHN.Checked Then
            ' PID is a prefix match and is escaped inline the same way QuoteLiteral does it, but
            ' without Encode.
            oWHERE = " AND PID LIKE '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "%' "
        ElseIf optName.Checked Then
            ' Names use %text% contains-matches. When both boxes are filled, both conditions must
            ' hold.
            If txtNAME.Text <> "" And txtLNAME.Text = "" Then
                oWHERE = " AND NAME LIKE '%" & QuoteLiteral(Encode(txtNAME.Text)) & "%' "
            ElseIf txtNAME.Text = "" And txtLNAME.Text <> "" Then
                oWHERE = " AND LNAME LIKE '%" & QuoteLiteral(Encode(txtLNAME.Text)) & "%' "
            ElseIf txtNAME.Text <> "" And txtLNAME.Text <> "" Then
                oWHERE = " AND (NAME LIKE '%" & QuoteLiteral(Encode(txtNAME.Text)) & "%' AND LNAME LIKE '%" & QuoteLiteral(Encode(txtLNAME.Text)) & "%') "
            End If
        Else
            oWHERE = ""
        End If

        ' RadioButton1 keeps rows with DISCHARGE = '9', RadioButton2 keeps all other rows, and
        ' RadioButton3 (or no button checked) adds no discharge filter.
        If RadioButton1.Checked Then
            oDISCHARGE = " AND DISCHARGE = '9' "
        ElseIf RadioButton2.Checked Then
            oDISCHARGE = " AND DISCHARGE <> '9' "
        ElseIf RadioButton3.Checked Then
            oDISCHARGE = " "
        End If

        ' The clause always starts with STATUS_AF = '1', then the mode fragment, then the
        ' discharge fragment. Example: name "Ann" with RadioButton1 gives WHERE STATUS_AF = '1'
        ' AND NAME LIKE '%<Encode("Ann")>%'  AND DISCHARGE = '9'.
        Myds = ClsBusiness.Lc_Business.SELECT_TABLE(" TYPEAREA,CID,PID,PRENAME,NAME,LNAME,BIRTH,SEX,DISCHARGE  ", _
                                        " m_person  ", _
                                        " WHERE STATUS_AF = '1' " & oWHERE & oDISCHARGE & " ")
        If Myds.Tables(0).Rows.Count > 0 Then
            DisplayData(Myds)
            Me.Label3.Text = "จำนวน " & Myds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            Me.ListView1.Items.Clear()
            Me.Label3.Text = "จำนวน 0 คน"
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit inside a quoted SQL literal; for
    ''' example O'Neil becomes O''Neil. Nothing gives "".
    ''' </summary>
    Private Shared Function QuoteLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Adds one ListViewItem per row of the first table. Subitems are added in column order: PID,
    ''' CID, name, sex, birth date, age, address. Colours are set per row at the end.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim myItem As Integer = 0
        Dim sqlTXT() As String = Nothing
        Dim dateData As Date
        Dim dateTable, Msg1, Msg2 As String
        Msg1 = "" : Msg2 = "" : dateTable = "" : myItem = 0
        Me.ListView1.SmallImageList = Me.ImageList1
        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For row As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dataRow As DataRow = ds.Tables(0).Rows(row)

                Dim obj As ListViewItem
                ' SEX "1" uses image 0; any other value uses image 1.
                If dataRow("SEX") = "1" Then
                    obj = Me.ListView1.Items.Add("", 0)
                Else
                    obj = Me.ListView1.Items.Add("", 1)
                End If

                If dataRow("PID") <> "" Then
                    obj.SubItems.Add(dataRow("PID"))
                Else
                    obj.SubItems.Add("")
                End If
                ' A CID that fails to Decode shows an error text in its cell, so one bad row does
                ' not stop the whole list.
                If Not IsDBNull(dataRow("CID")) Then
                    Try
                        obj.SubItems.Add(Decode(dataRow("CID")))
                    Catch ex As Exception
                        obj.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    obj.SubItems.Add("-")
                End If

                Dim strN As String = ""
                ' The prename text comes from a lookup and is put straight in front of the decoded
                ' first name with no space.
                If Not IsDBNull(dataRow("PRENAME")) Then strN = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dataRow("PRENAME"))
                Try
                    obj.SubItems.Add(strN & Decode(dataRow("NAME")) & " " & Decode(dataRow("LNAME")))
                Catch ex As Exception
                    obj.SubItems.Add("ข้อมูลผิดพลาด")
                End Try

                If Not IsDBNull(dataRow("SEX")) Then
                    Select Case dataRow("SEX")
                        Case "1"
                            obj.SubItems.Add("ชาย")
                        Case "2"
                            obj.SubItems.Add("หญิง")
                    End Select
                Else
                    obj.SubItems.Add("")
                End If

                'วันเดือนปีเกิด
                If IsDBNull(dataRow("BIRTH")) Then
                    obj.SubItems.Add("ไม่มีข้อมูล")
                    obj.SubItems.Add("")
                Else

                    If dataRow("BIRTH") <> "" Then
                        ' BIRTH is read as an 8-character yyyyMMdd string, and 543 is added to the
                        ' first four digits. Example: "19900115" gives 1990 + 543 = 2533, so the
                        ' text becomes "25330115", which is then parsed with the current culture.
                        dateTable = CStr(dataRow("BIRTH").ToString.Substring(0, 4) + 543) & dataRow("BIRTH").ToString.Substring(4, 4)
                        ' Rows that fail CheckDate get empty date and age cells, which keeps the
                        ' later columns in line.
                        If CheckDate(Date.ParseExact(dateTable, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                            dateData = Date.ParseExact(dateTable, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim dateDiff As TimeSpan
                            Dim workDate As Date
                            Dim year As Integer = 0
                            Dim month As Integer = 0
                            Dim dayMonth As Integer = 0
                            Dim Old As String = Nothing
                            ' The age span in ticks is turned into a Date counted from 0001-01-01,
                            ' and 1 is taken from each part. Example: 400 days gives 0002-02-05,
                            ' which is 1 year, 1 month, 4 days. For a birth date not before now,
                            ' year stays 0.
                            If (dateData < Date.Now) Then
                                dateDiff = Date.Now - dateData
                                workDate = New Date(dateDiff.Ticks)
                                year = workDate.Year - 1
                                month = workDate.Month - 1
                                dayMonth = workDate.Day - 1
                                Old = year.ToString & " ปี " & month.ToString & " เดือน " & dayMonth.ToString & " วัน "
                            Else
                                Old = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            ' The birth date is shown as "d MMM yyyy" in the current culture.
                            obj.SubItems.Add(Date.ParseExact(dateTable, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            obj.SubItems.Add(year)
                        Else
                            obj.SubItems.Add("")
                            obj.SubItems.Add("")
                        End If
                    Else
                        obj.SubItems.Add("ไม่มีข้อมูล")
                        obj.SubItems.Add("")
                    End If
                End If

                ' The address comes from a separate SELECT_NAME_ADDRESS_PID call for each row, so
                ' long result lists make one lookup per person.
                obj.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dataRow("PID")))
                ' Even-indexed rows are light blue. The DISCHARGE check on the next line runs
                ' after it, so pink overrides blue.
                If obj.Index Mod 2 = 0 Then obj.BackColor = Color.LightBlue 'จะเป็นสีฟ้าหรือสีอะไรก็ตามที่นี่   
                If dataRow("DISCHARGE") <> "9" Then obj.BackColor = Color.LightPink 'จำหน่าย
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            ' Msg1 and Msg2 are still empty here, so the box shows the exception message followed
            ' by colon separators.
            ReDim sqlTXT(4)
            sqlTXT(0) = ex.Message & ":"
            sqlTXT(1) = ":"
            sqlTXT(2) = Msg1
            sqlTXT(3) = ":"
            sqlTXT(4) = Msg2
            MessageBox.Show("" & sqlTXT(0) & "" & sqlTXT(1) & "" & sqlTXT(2) & "" & sqlTXT(3) & "" & sqlTXT(4) & "", "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Pressing Enter runs the same search as the button once the box holds more than mask
    ''' characters. Any exception from the search is swallowed.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtCID.Text.Replace("-", "").Replace("_", "") <> "" Then
                    cmdSearch_Click(cmdSearch, New System.EventArgs)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Enter starts a search only when this box is non-empty, even though name mode would also
    ''' accept the other box.
    ''' </summary>
    Private Sub txtLNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLNAME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtLNAME.Text <> "" Then
                    cmdSearch_Click(cmdSearch, New System.EventArgs)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtNAME.Text <> "" Then
                    cmdSearch_Click(cmdSearch, New System.EventArgs)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the four text boxes are cleared; the list, count label and chosen options stay as they
    ''' are.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtCID.Text = ""
        txtPID.Text = ""
        txtNAME.Text = ""
        txtLNAME.Text = ""
    End Sub

    ''' <summary>
    ''' The CID text at SubItems(2) of each selected item is written to pROWID, so the last one
    ''' wins. With nothing selected, pROWID is left as it was and the form still closes.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            Dim obj As ListViewItem
            obj = Me.ListView1.SelectedItems(i)
            pROWID = obj.SubItems(2).Text
        Next

        Me.Close()

    End Sub

    ''' <summary>
    ''' Matches HID exactly against hHID, without the STATUS_AF or discharge filters. When hHID is
    ''' empty, nothing is queried and the list stays as it was.
    ''' </summary>
    Private Sub cmdHomeSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHomeSearch.Click
        Cursor.Current = Cursors.WaitCursor ' Turns the cursor into the load symbol while search is going on

        Dim Myds As DataSet
        If hHID <> "" Then
            Myds = ClsBusiness.Lc_Business.SELECT_TABLE(" TYPEAREA,CID,PID,PRENAME,NAME,LNAME,BIRTH,SEX,DISCHARGE ", _
                                             " m_person  ", _
                                             " WHERE HID = '" & hHID.Replace("\", "\\").Replace("'", "''") & "' ")
            If Myds.Tables(0).Rows.Count > 0 Then
                DisplayData(Myds)
                Me.Label3.Text = "จำนวน " & Myds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                Me.ListView1.Items.Clear()
                Me.Label3.Text = "จำนวน 0 คน"
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

End Class
