' Lets a user move students of one school type and class between class rooms. On load, the rooms
' for schHID, schSchoolType and schClass fill ComboBox1, and ShowData lists that room's students
' in ListView1. NumericUpDown1 picks a second room, whose students ShowData2 lists in ListView2.
' Clicking a row in either list stores that student's PID in tmpHID. Button1 or Button2 then
' rewrites the student's room to the ComboBox1 or NumericUpDown1 room and reloads both lists,
' while each display pass also rebuilds a report table in dsRpt or dsRpt2.
Imports DPUruNet
Imports WebCam_Capture
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Data.Odbc
Imports System.Globalization


Public Class frmSchoolCalssRoom

    Private tmpCID As String = ""
    Private tmpPID As String = ""
    Private tmpEnter As Boolean = False
    Private tmpAdd As Boolean = False
    Private tmpSex As String = ""
    Private tmpAge As String = ""
    Private tmpAgeM As String = ""
    Private tmpAgeD As String = ""
    ''' <summary>
    ''' dsRpt receives the FIELD table built by DisplayData for ListView1's room, and dsRpt2 the one
    ''' built by DisplayData2 for ListView2's room.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' tmpHID holds the column 1 (PID) text of the last clicked row in either list, and both
    ''' buttons refuse to act while it is still empty.
    ''' </summary>
    Private tmpHID As String = ""
    Private tmpSchoolType As String = ""
    Private tmpClass As String = ""
    Private CurrentReportDataSource As Object = New ReportDataSource   '----------------------------------*
    Private Sub frmSchoolCalssRoom_Load(sender As Object, e As EventArgs) Handles Me.Load

        Label9.Text = schSchoolTypeName
        Label14.Text = schClassName

        ' Columns with width 0 (ROWID, PID, CID, birth date) are hidden but still filled, and the
        ' click handlers rely on this order because they read SubItems(1) as the PID.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        '-----------------------------------------------------------
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CLASS_ROOM", "n_school_class ", "WHERE HID = '" & schHID & "' AND SCHOOL_TYPE = '" & schSchoolType & "' AND CLASS = '" & schClass & "' AND STATUS_AF = '1' GROUP BY CLASS_ROOM ORDER BY CLASS_ROOM+0")
        ' With no rooms the ComboBox stays unbound, so its SelectedValue is Nothing and ShowData
        ' filters on an empty room text.
        If ds.Tables(0).Rows.Count > 0 Then
            With ComboBox1
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLASS_ROOM"
                .ValueMember = "CLASS_ROOM"
                .SelectedIndex = 0
            End With
        End If
        '-----------------------------------------------------------
        ShowData()
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks a room, so the list reloads only on
    ''' deliberate choices.
    ''' </summary>
    Private Sub ComboBox1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox1.SelectionChangeCommitted
        ShowData()
    End Sub
    ''' <summary>
    ''' Joins n_school_class to m_person on PID to get the active students of the chosen room, then
    ''' fills ListView1 and shows the row count with a thousands separator, for example 1234 as
    ''' 1,234.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH", "n_school_class A JOIN m_person B ON(A.PID = B.PID) ", "WHERE A.HID = '" & schHID & "' AND A.SCHOOL_TYPE = '" & schSchoolType & "' AND A.CLASS = '" & schClass & "' AND A.STATUS_AF = '1' AND CLASS_ROOM = '" & ComboBox1.SelectedValue & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            '----------
            DisplayData(ds)
            '----------
            Label5.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
        Else
            ' On an empty result the old rows are cleared here because DisplayData, which normally
            ' clears the list, is not called.
            ListView1.Items.Clear()
            Label5.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    '---------------------------------------------------------------------------
    Private Sub DisplayData(ByVal ds As DataSet)
        ' Fills ListView1 with one row per student and, in the same pass, builds dt as the report
        ' rows that end up in dsRpt.
        Dim row As DataRow
        Dim name() As String = Nothing
        Dim tmpHN As String = ""
        Dim tmpCID As String = ""
        Dim tmpName As String = ""
        ' The sysdate text must be exactly 14 digits in yyyyMMddHHmmss form; this parse sits
        ' outside the Try, so a mismatch is thrown back to the caller.
        Dim DDATE As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim tmpAge As String = Nothing
        Dim tmpY As Integer = 0
        Dim tmpM As Integer = 0
        Dim tmpD As Integer = 0
        Dim tmpNo As String = ""
        Dim tmpTitleName As String = ""
        Dim tmpFullName As String = ""
        Dim tmpDiag As String = ""
        Dim tmpSql As String = ""
        Dim tmpTooth As String = ""
        Dim tmpDiagCode As String = ""
        ' All 13 report columns are strings, and only FIELD1 and FIELD3 to FIELD7 are filled
        ' below.
        Dim dt As New DataTable
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13 As DataColumn
        Dim rowPrint As DataRow
        dt.Clear()
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)
        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops repainting while rows are added and is paired with EndUpdate after
            ' the loop.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' tmpNo is the 1-based running number, so the third student gets 3 in FIELD3.
                tmpNo = (i + 1)

                Dim item As ListViewItem
                If Not IsDBNull(row("ROWID")) Then
                    item = ListView1.Items.Add(row("ROWID"))
                Else
                    item = ListView1.Items.Add("")
                End If

                If Not IsDBNull(row("PID")) Then
                    item.SubItems.Add(row("PID"))
                Else
                    item.SubItems.Add("-")
                End If

                ' The CID goes through Decode; if that throws, the error text is shown in the
                ' column and tmpCID is blanked so the report row carries no CID.
                If row("CID") <> "" Then
                    Try
                        tmpCID = Decode(row("CID"))
                        item.SubItems.Add(tmpCID)
                    Catch ex As Exception
                        tmpCID = ""
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    item.SubItems.Add("")
                End If
                '-----------------------------------
                If Not IsDBNull(row("PRENAME")) Then
                    tmpTitleName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                ' A Decode failure on either NAME or LNAME replaces the whole name with the error
                ' text and leaves FIELD6 empty for this student.
                Try
                    tmpFullName = tmpTitleName & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                    item.SubItems.Add(tmpFullName)
                Catch ex As Exception
                    tmpFullName = ""
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try
                '----------------------------------
                If IsDBNull(row("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    ' Adds 543 to the 4-digit year and keeps MMdd, so 20100315 becomes 25530315;
                    ' the parse then matches the stored date only when the current culture's
                    ' calendar counts years 543 ahead, as the Thai Buddhist calendar does.
                    Dim BirthDate As String = (CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543) & row("BIRTH").ToString.Substring(4, 4)
                    Dim d1 As DateTime = DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(d1.ToString("dd/MM/yyyy")) Then
                        Dim date1 As DateTime = DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If date1 < DateTime.Now() Then
                            ' The age span is turned into a date counted from 1 January of year 1,
                            ' and one is taken from each part; for example 400 days gives 2 Feb 5
                            ' of year 2, read as 1 year, 1 month and 4 days, with months following
                            ' the lengths of those early years.
                            Dim ts As TimeSpan = DateTime.Now - date1
                            Dim dt1 As New DateTime(ts.Ticks)
                            tmpY = dt1.Year - 1
                            tmpM = dt1.Month - 1
                            tmpD = dt1.Day - 1
                            tmpAge = tmpY.ToString & " ปี " & tmpM.ToString & " เดือน " & tmpD.ToString & " วัน "
                        Else
                            ' A birth date that is not in the past still shows its date, but the
                            ' age column gets the invalid-birth-date text.
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        item.SubItems.Add(DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(tmpAge)
                    Else
                        ' When CheckDate rejects the date, both the birth date and age columns are
                        ' left blank so the columns stay aligned.
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If
                ' Rows at even index (first, third, ...) get the MintCream tint, which gives
                ' alternating stripes.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
                ' The tables are cleared on every pass and dt is added once after the loop, so
                ' dsRpt ends up holding just this run's table.
                dsRpt.Tables.Clear()

                rowPrint = dt.NewRow()
                ' FIELD1 repeats the same heading, with school type and class, on every row.
                rowPrint("FIELD1") = "รายชื่อนักเรียน" & vbCrLf & "สถานศึกษา " & Label9.Text & "ชั้น " & Label14.Text
                rowPrint("FIELD3") = tmpNo
                rowPrint("FIELD4") = row("PID")
                rowPrint("FIELD5") = tmpCID
                rowPrint("FIELD6") = tmpFullName
                ' FIELD7 takes only the whole years of the age, not the months or days.
                rowPrint("FIELD7") = tmpY
                dt.Rows.Add(rowPrint)
            Next
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception here stops the remaining rows and shows its message with the caption
            ' Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '######################################################################################
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ' ValueChanged fires for typed and arrow changes alike, and each change runs a new query.
        ShowData2()
    End Sub
    ''' <summary>
    ''' Same query as ShowData, but the room comes from NumericUpDown1.Value as text, so value 3
    ''' filters on CLASS_ROOM = '3'.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH", "n_school_class A JOIN m_person B ON(A.PID = B.PID) ", "WHERE A.HID = '" & schHID & "' AND A.SCHOOL_TYPE = '" & schSchoolType & "' AND A.CLASS = '" & schClass & "' AND A.STATUS_AF = '1' AND CLASS_ROOM = '" & NumericUpDown1.Value & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            '----------
            DisplayData2(ds)
            '----------
            Label6.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
        Else
            ' The empty case clears ListView2 itself, because DisplayData2 is skipped.
            ListView2.Items.Clear()
            Label6.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    '---------------------------------------------------------------------------
    Private Sub DisplayData2(ByVal ds As DataSet)
        ' Mirrors DisplayData step for step but writes to ListView2 and dsRpt2, so a change to one
        ' of the two usually has to be repeated in the other.
        Dim row As DataRow
        Dim name() As String = Nothing
        Dim tmpHN As String = ""
        Dim tmpCID As String = ""
        Dim tmpName As String = ""
        Dim DDATE As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim tmpAge As String = Nothing
        Dim tmpY As Integer = 0
        Dim tmpM As Integer = 0
        Dim tmpD As Integer = 0
        Dim tmpNo As String = ""
        Dim tmpTitleName As String = ""
        Dim tmpFullName As String = ""
        Dim tmpDiag As String = ""
        Dim tmpSql As String = ""
        Dim tmpTooth As String = ""
        Dim tmpDiagCode As String = ""
        Dim dt As New DataTable
        Dim col1, col2, col3, col4, col5, col6, col7, col8, col9, col10, col11, col12, col13 As DataColumn
        Dim rowPrint As DataRow
        dt.Clear()
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dt.Columns.Add(col1)
        dt.Columns.Add(col2)
        dt.Columns.Add(col3)
        dt.Columns.Add(col4)
        dt.Columns.Add(col5)
        dt.Columns.Add(col6)
        dt.Columns.Add(col7)
        dt.Columns.Add(col8)
        dt.Columns.Add(col9)
        dt.Columns.Add(col10)
        dt.Columns.Add(col11)
        dt.Columns.Add(col12)
        dt.Columns.Add(col13)
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                tmpNo = (i + 1)

                Dim item As ListViewItem
                If Not IsDBNull(row("ROWID")) Then
                    item = ListView2.Items.Add(row("ROWID"))
                Else
                    item = ListView2.Items.Add("")
                End If

                If Not IsDBNull(row("PID")) Then
                    item.SubItems.Add(row("PID"))
                Else
                    item.SubItems.Add("-")
                End If

                If row("CID") <> "" Then
                    Try
                        tmpCID = Decode(row("CID"))
                        item.SubItems.Add(tmpCID)
                    Catch ex As Exception
                        tmpCID = ""
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    item.SubItems.Add("")
                End If
                '-----------------------------------
                If Not IsDBNull(row("PRENAME")) Then
                    tmpTitleName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row("PRENAME"))
                End If
                Try
                    tmpFullName = tmpTitleName & Decode(row("NAME")) & " " & Decode(row("LNAME"))
                    item.SubItems.Add(tmpFullName)
                Catch ex As Exception
                    tmpFullName = ""
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try
                '----------------------------------
                If IsDBNull(row("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    ' The same 543-year shift is applied as in DisplayData, so the same calendar
                    ' condition holds here.
                    Dim BirthDate As String = (CDbl(row("BIRTH").ToString.Substring(0, 4)) + 543) & row("BIRTH").ToString.Substring(4, 4)
                    Dim d1 As DateTime = DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(d1.ToString("dd/MM/yyyy")) Then
                        Dim date1 As DateTime = DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If date1 < DateTime.Now() Then
                            ' Uses the same year-1 date trick as DisplayData to split the span
                            ' into years, months and days.
                            Dim ts As TimeSpan = DateTime.Now - date1
                            Dim dt1 As New DateTime(ts.Ticks)
                            tmpY = dt1.Year - 1
                            tmpM = dt1.Month - 1
                            tmpD = dt1.Day - 1
                            tmpAge = tmpY.ToString & " ปี " & tmpM.ToString & " เดือน " & tmpD.ToString & " วัน "
                        Else
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        item.SubItems.Add(DateTime.ParseExact(BirthDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        item.SubItems.Add(tmpAge)
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
                ' As in DisplayData, only this run's dt is left in dsRpt2 after the loop.
                dsRpt2.Tables.Clear()

                rowPrint = dt.NewRow()
                rowPrint("FIELD1") = "รายชื่อนักเรียน" & vbCrLf & "สถานศึกษา " & Label9.Text & "ชั้น " & Label14.Text
                rowPrint("FIELD3") = tmpNo
                rowPrint("FIELD4") = row("PID")
                rowPrint("FIELD5") = tmpCID
                rowPrint("FIELD6") = tmpFullName
                rowPrint("FIELD7") = tmpY
                dt.Rows.Add(rowPrint)
            Next
            dsRpt2.Tables.Add(dt)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ' If several rows are selected the loop keeps overwriting tmpHID, so the last selected
        ' item's PID wins.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim litem As ListViewItem = ListView1.SelectedItems.Item(i)
            tmpHID = litem.SubItems(1).Text
        Next
    End Sub
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ' Both lists write the same tmpHID, so the most recent click in either list decides which
        ' student a button moves.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim litem As ListViewItem = ListView2.SelectedItems.Item(i)
            tmpHID = litem.SubItems(1).Text
        Next
    End Sub

    ''' <summary>
    ''' Moves the chosen student into the room shown in ComboBox1, which is the room of ListView1.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If tmpHID = "" Then
            MessageBox.Show("เลือกนักเรียนที่ต้องการกำหนดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The last argument filters on PID alone, not on HID, school type or class.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school_class", " CLASS_ROOM = '" & ComboBox1.SelectedValue & "' ", " PID = '" & tmpHID & "'")
        Cursor.Current = Cursors.WaitCursor
        '----------
        ShowData()
        ' Both lists reload because the student leaves one room and joins the other; tmpHID is not
        ' cleared, so pressing again acts on the same PID.
        ShowData2()
        '----------
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Moves the chosen student into the room number set in NumericUpDown1, which is the room of
    ''' ListView2.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If tmpHID = "" Then
            MessageBox.Show("เลือกนักเรียนที่ต้องการกำหนดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' The room value comes from NumericUpDown1.Value as text, and as in Button1 the filter
        ' uses PID alone.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_school_class", " CLASS_ROOM = '" & NumericUpDown1.Value & "' ", " PID = '" & tmpHID & "'")
        Cursor.Current = Cursors.WaitCursor
        '----------
        ShowData()
        ' Reloading both lists shows the moved student in the target room's list.
        ShowData2()
        '----------
        Cursor.Current = Cursors.Default
    End Sub
End Class
