' Searches NCD screening registrations joined to active person records by citizen ID, PID or name,
' lists the matches, and hands the chosen PID back through pPID. The checked option button decides
' which filter cmdSearch_Click builds, and clicking a text box checks its option so the two stay
' in step. cmdSearch_Click validates the input, assembles the WHERE clause, fetches a DataSet
' through Lc_Business.SELECT_TABLE and hands it to DisplayData, which fills one ListView row per
' record. Pressing Enter in a text box runs the same search, and a double-click stores the PID and
' closes the form.
Imports System.Globalization
Public Class frmNCDriskRegisName
    Private Sub frmNCDriskRegisName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            ' The zero-width ROWID column holds the item text, which DisplayData leaves empty, so
            ' PID lands in SubItems(1), the index the double-click handler reads.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' vPSEARCH picks the starting box: "1" and "2" focus PID, "3" focuses CID and "4" focuses
        ' the first name; any other value focuses nothing.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtPID.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtNAME.Select()
        End If
    End Sub

    Private Sub optCID_Click(sender As Object, e As EventArgs) Handles optCID.Click
        txtCID.Select()
    End Sub

    Private Sub optHN_Click(sender As Object, e As EventArgs) Handles optHN.Click
        txtPID.Select()
    End Sub

    Private Sub optName_Click(sender As Object, e As EventArgs) Handles optName.Click
        txtNAME.Select()
    End Sub

    Private Sub txtPID_Click(sender As Object, e As MouseEventArgs) Handles txtPID.Click
        ' Clicking a box checks its option button, so the search mode follows whichever box the
        ' user typed in.
        optHN.Checked = True
    End Sub

    Private Sub txtCID_Click(sender As Object, e As EventArgs) Handles txtCID.Click
        optCID.Checked = True
    End Sub

    Private Sub txtLNAME_Click(sender As Object, e As EventArgs) Handles txtLNAME.Click
        optName.Checked = True
    End Sub

    Private Sub txtNAME_Click(sender As Object, e As EventArgs) Handles txtNAME.Click
        optName.Checked = True
    End Sub

    ''' <summary>
    ''' Doubles backslashes first and then single quotes, so O'Neil becomes O''Neil and a\b becomes
    ''' a\\b, keeping the text inside the quoted SQL literal; Nothing is returned unchanged.
    ''' </summary>
    Private Function EscapeSql(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Cursor.Current = Cursors.WaitCursor
        ListView1.Items.Clear()
        ListView1.SmallImageList = ImageList1
        ' The CID box is tested with mask underscores, dashes and spaces removed, so a mask with
        ' no digits typed counts as empty; name mode needs only one of first or last name.
        If optCID.Checked = True And txtCID.Text.Replace("_", "").Replace("-", "").Replace(" ", "") = "" Then
            MessageBox.Show("กรุณาใส่เลขประชาชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtCID.Select()
            Exit Sub
        ElseIf optHN.Checked = True And txtPID.Text = "" Then
            MessageBox.Show("กรุณาใส่ PID ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPID.Select()
            Exit Sub
        ElseIf optName.Checked = True And txtNAME.Text = "" And txtLNAME.Text = "" Then
            MessageBox.Show("กรุณาใส่ชื่อหรือนามสกุลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtNAME.Select()
            Exit Sub
        End If

        Dim strwhere As String = ""
        Dim strwhere2 As String = ""

        '1 = แสดงเฉพาะยังไม่จำหน่าย
        '2 = แสดงเฉพาะที่จำหน่าย
        '3 = แสดงทั้งหมด

        If optCID.Checked = True Then
            ' CID and PID use prefix matches, so typing 12345 matches every value starting with
            ' 12345; the CID text goes through Encode before it is placed in the pattern.
            strwhere = " AND CID LIKE '" & EscapeSql(Encode(txtCID.Text.Replace("_", "").Replace("-", "").Replace(" ", ""))) & "%' "
        ElseIf optHN.Checked = True Then
            strwhere = " AND A.PID LIKE '" & EscapeSql(txtPID.Text) & "%' "
        ElseIf optName.Checked = True Then
            ' Name mode builds a contains match on whichever names are filled, and needs both to
            ' match when both are given.
            If txtNAME.Text <> "" And txtLNAME.Text = "" Then
                strwhere = " AND NAME LIKE '%" & EscapeSql(Encode(txtNAME.Text)) & "%' "
            ElseIf txtNAME.Text = "" And txtLNAME.Text <> "" Then
                strwhere = " AND LNAME LIKE '%" & EscapeSql(Encode(txtLNAME.Text)) & "%' "
            ElseIf txtNAME.Text <> "" And txtLNAME.Text <> "" Then
                strwhere = " AND (NAME LIKE '%" & EscapeSql(Encode(txtNAME.Text)) & "%' AND LNAME LIKE '%" & EscapeSql(Encode(txtLNAME.Text)) & "%') "
            End If
        Else
            ' With none of the three options checked, as after cmdClear, no person filter is added
            ' and only the status filters apply.
            strwhere = ""
        End If

        ' These options filter on the registration's STATUS_AF; if none is checked, strwhere2
        ' stays empty and every status is shown.
        If RadioButton1.Checked = True Then
            strwhere2 = " AND B.STATUS_AF = '1' "
        ElseIf RadioButton2.Checked = True Then
            strwhere2 = " AND B.STATUS_AF <> '1' "
        ElseIf RadioButton3.Checked = True Then
            strwhere2 = " "
        End If

        Dim ds As DataSet = Nothing
        ' Only persons whose own A.STATUS_AF is '1' are returned, joined to their screening
        ' registration on PID.
        ds = Lc_Business.SELECT_TABLE(" TYPEAREA,CID,A.PID,A.PRENAME,NAME,LNAME,BIRTH,A.SEX,B.STATUS_AF ", " m_person A  JOIN m_ncdscreen_regis B ON(A.PID = B.PID) ", " WHERE A.STATUS_AF = '1' " & strwhere & strwhere2 & " ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If
        Cursor.Current = Cursors.Default
        'บังคับ Focus ListView ให้จำนวนรายการมากกว่า 0
        If ListView1.Items.Count > 0 Then
            ' Focusing the list and selecting the first row lets the user move straight to the
            ' results with the keyboard.
            ListView1.Focus()
            ListView1.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Builds one ListView row per DataRow. Any exception outside the per-field Try blocks stops
    ''' the loop and shows a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim e() As String = Nothing
        Dim dr As DataRow
        Dim item As ListViewItem
        Dim i As Integer = 0
        Dim ErrStr As String = ""
        Dim str As String = ""
        Dim snumber As String = ""
        Dim ConvertBirth As String
        ListView1.SmallImageList = ImageList1
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' SEX "1" gets image 0 from ImageList1 and every other value gets image 1.
                If dr("SEX") = "1" Then
                    item = ListView1.Items.Add("", 0)
                Else
                    item = ListView1.Items.Add("", 1)
                End If
                '-PID
                If dr("PID") <> "" Then
                    item.SubItems.Add(dr("PID"))
                Else
                    item.SubItems.Add("")
                End If
                '-CID
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' A CID that Decode cannot handle is shown as an error text instead of
                        ' stopping the whole list.
                        item.SubItems.Add(Decode(CStr(dr("CID"))))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                    End Try
                Else
                    item.SubItems.Add("-")
                End If

                '-NAME
                If Not IsDBNull(dr("PRENAME")) Then

                    snumber = Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                Try
                    ' The name column is the prefix looked up from PRENAME, followed by the
                    ' decoded first and last names joined by a space.
                    item.SubItems.Add(snumber & Decode(CStr(dr("NAME"))) & " " & Decode(CStr(dr("LNAME"))))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                End Try

                '-BIRTHDATE
                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("ไม่มีข้อมูล")
                    item.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then
                        ' BIRTH is read as yyyyMMdd, and 543 is added to the year: 19900515
                        ' becomes 25330515, which is then parsed in the current culture.
                        ConvertBirth = (CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                        ' When CheckDate rejects the date, both the birth date and age columns are
                        ' left blank.
                        If CheckDate((DateTime.ParseExact(ConvertBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))) Then 'ตรวจสอบ วัน เดือน ปี เกิด
                            Dim now As Date = DateTime.ParseExact(ConvertBirth, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim nyear As Integer = 0
                            Dim nmonth As Integer = 0
                            Dim nday As Integer = 0
                            Dim astr As String = Nothing

                            If now < DateTime.Now Then
                                ' Subtract the date and assign remainder of the date to ‘age’ variable. 
                                Dim age As TimeSpan = DateTime.Now - now
                                ' I am Creating a ‘DateTime’ variable because i want to make use 
                                ' of subtracted time to calculate year and month... 
                                Dim time As DateTime = New DateTime(age.Ticks)
                                nyear = time.Year - 1
                                nmonth = time.Month - 1
                                nday = time.Day - 1
                                astr = nyear.ToString & " ปี " & nmonth.ToString & " เดือน " & nday.ToString & " วัน "
                            Else
                                astr = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' The birth date column shows the parsed date as day, short month name
                            ' and year.
                            item.SubItems.Add(DateTime.ParseExact(ConvertBirth, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                            ' The age column holds only the whole years.
                            item.SubItems.Add(nyear)
                        Else
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                        End If
                    Else
                        item.SubItems.Add("ไม่มีข้อมูล")
                        item.SubItems.Add("")
                    End If
                End If
                ' Even-indexed rows get a light blue stripe; a registration whose STATUS_AF is not
                ' "1" is repainted pink, overriding the stripe.
                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.LightBlue
                End If
                If dr("STATUS_AF") <> "1" Then
                    item.BackColor = Color.LightPink
                End If
            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & ":" & ErrStr & ":" & str, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then 'ค้นหาเมื่อกด Enter
                ' Enter runs the search only when the box has text; exceptions are swallowed so a
                ' failed search does not crash the key handler.
                If txtCID.Text.Replace("-", "").Replace("_", "") <> "" Then
                    cmdSearch_Click(cmdSearch, New System.EventArgs())
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLNAME_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLNAME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then 'ค้นหาเมื่อกด Enter
                If txtLNAME.Text <> "" Then
                    cmdSearch_Click(cmdSearch, New System.EventArgs())
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtNAME_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNAME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then 'ค้นหาเมื่อกด Enter
                If txtNAME.Text <> "" Then
                    cmdSearch_Click(cmdSearch, New System.EventArgs())
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        ' Clearing also unchecks all three options, so the next search adds no person filter.
        txtCID.Text = ""
        txtPID.Text = ""
        txtNAME.Text = ""

        txtLNAME.Text = ""
        optName.Checked = False
        optCID.Checked = False
        optHN.Checked = False
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        ' If several rows are selected, pPID ends up with the PID of the last one in SelectedItems
        ' before the form closes.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems(i)
            pPID = lvi.SubItems(1).Text
        Next
        Me.Close()
    End Sub
End Class
