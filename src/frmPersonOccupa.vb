' Builds a population breakdown by one attribute chosen with radio buttons: new or old occupation,
' religion, education, race, nationality or marital status. ShowData counts distinct PIDs per code
' of that attribute, and DisplayData lists each code's count and percentage in ListView1 while
' copying the same rows into dsRpt for printing. Clicking a summary row stores its code in
' tmpCode. ShowData2 then lists the matching persons in ListView2, and double-clicking one of them
' opens frmPersonAdd with the shared pPID set. Both queries repeat the fixed STATUS_AF and
' DISCHARGE filters and the optional TYPEAREA exclusion, so the detail rows match a summary group
' only while the radio choice and checkbox are left unchanged between the two clicks.
Imports FenvaTro.ModEnCrypt
Imports System.Globalization
Imports FenvaTro.ModVariable
Imports Microsoft.Reporting.WinForms
Imports ThaiIDCard

Public Class frmPersonOccupa
    ''' <summary>
    ''' Code of the summary row last clicked in ListView1; ShowData2 builds its WHERE condition from
    ''' it, so it must be set before ShowData2 runs.
    ''' </summary>
    Dim tmpCode As String = ""
    ''' <summary>
    ''' Receives the report table built by DisplayData; cmdPrint_Click reads Tables(0), so printing
    ''' relies on a summary having been displayed first.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and Value assignments in cmdPrint_Click are late-bound; the
    ''' same instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmPersonOccupa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These four columns match the cells DisplayData adds to each row, in order: code,
        ' description, count and percentage.
        With Me.ListView1
            .Columns.Add("รหัส", 80, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 200, System.Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, System.Windows.Forms.HorizontalAlignment.Right)
            .Columns.Add("ร้อยละ", 100, System.Windows.Forms.HorizontalAlignment.Center)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' Fifteen columns, the first holding only the sex icon. DisplayData2 fills cells by
        ' position, so PID lands in SubItems(1), which ListView2_DoubleClick reads, and household
        ' status lands in SubItems(14), which DisplayData2 colours.
        With Me.ListView2
            .Columns.Add("", 30, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("PID", 100, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("HN", 100, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("CID", 120, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, System.Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("สถานะสมรส", 90, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("เชื้อชาติ", 90, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("สัญชาติ", 90, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("ศาสนา", 90, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("สถานะ", 90, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("สถานะบุคคล", 90, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("สถานะในบ้าน", 90, System.Windows.Forms.HorizontalAlignment.Center)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True
    End Sub
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' The detail rows belong to the previous summary, so they are dropped before the summary
        ' is rebuilt.
        Me.ListView2.Items.Clear()
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ShowData()
        Dim ds As DataSet
        Dim Wh As String = ""

        ' Wh is appended both to the outer WHERE and to the subquery that gives the denominator,
        ' so percentages are taken against the same filtered population that is counted.
        If CheckBox1.Checked = True Then : Wh = " AND TYPEAREA <> '4' "
        End If

        If RadioButton1.Checked = True Then 'อาชีพ (ใหม่)
            ' The three arguments hold the select list, the table with its join, and the
            ' WHERE/GROUP BY/ORDER BY tail. P_COUNT is the group's distinct PID count times 100
            ' over the count of all filtered m_person rows: 30 persons out of 120 gives 30*100/120
            ' = 25. Because of the inner join, persons whose code has no row in the lookup table
            ' fall into no group but still count in the denominator.
            ds = Lc_Business.SELECT_TABLE("A.OCCUPATION_NEW AS CODE," & _
            "B.OCCUPATION_DESC AS CODE_DESC," & _
            "COUNT(DISTINCT(PID)) AS C_COUNT," & _
            "COUNT(DISTINCT(PID)) *100 / ( SELECT COUNT(*) FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & ") AS P_COUNT", _
            "m_person A " & _
            "JOIN l_occupation B ON(A.OCCUPATION_NEW = B.OCCUPATION_CODE)  ", _
            " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & " GROUP BY A.OCCUPATION_NEW ORDER BY C_COUNT DESC ")
        ElseIf RadioButton2.Checked = True Then 'อาชีพ (เก่า)
            ' Same query shape grouped on OCCUPATION_OLD, with descriptions from the separate
            ' table l_occupation_old.
            ds = Lc_Business.SELECT_TABLE("A.OCCUPATION_OLD AS CODE," & _
            "B.OCCUPATION_DESC AS CODE_DESC," & _
            "COUNT(DISTINCT(PID)) AS C_COUNT," & _
            "COUNT(DISTINCT(PID)) *100 / ( SELECT COUNT(*) FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & ") AS P_COUNT", _
            "m_person A " & _
            "JOIN l_occupation_old B ON(A.OCCUPATION_OLD = B.OCCUPATION_CODE)  ", _
            " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & " GROUP BY A.OCCUPATION_OLD ORDER BY C_COUNT DESC ")
        ElseIf RadioButton3.Checked = True Then 'ศาสนา
            ds = Lc_Business.SELECT_TABLE("A.RELIGION AS CODE," & _
            "B.RELIGION_DESC AS CODE_DESC," & _
            "COUNT(DISTINCT(PID)) AS C_COUNT," & _
            "COUNT(DISTINCT(PID)) *100 / ( SELECT COUNT(*) FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & ") AS P_COUNT", _
            "m_person A " & _
            "JOIN l_religion B ON(A.RELIGION = B.RELIGION_CODE)   ", _
            " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & " GROUP BY A.RELIGION ORDER BY C_COUNT DESC ")
        ElseIf RadioButton4.Checked = True Then 'การศึกษา
            ds = Lc_Business.SELECT_TABLE("A.EDUCATION AS CODE," & _
            "B.EDUCATION_DESC AS CODE_DESC," & _
            "COUNT(DISTINCT(PID)) AS C_COUNT," & _
            "COUNT(DISTINCT(PID)) *100 / ( SELECT COUNT(*) FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & ") AS P_COUNT", _
            "m_person A " & _
            "JOIN l_education B ON(A.EDUCATION = B.EDUCATION_CODE)   ", _
            " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & " GROUP BY A.EDUCATION ORDER BY C_COUNT DESC ")
        ElseIf RadioButton5.Checked = True Then 'เชื้อชาติ
            ' Race and nationality (next branch) both take their descriptions from l_nation,
            ' joined on different person columns.
            ds = Lc_Business.SELECT_TABLE("A.RACE AS CODE," & _
            "B.NATION_DESC AS CODE_DESC," & _
            "COUNT(DISTINCT(PID)) AS C_COUNT," & _
            "COUNT(DISTINCT(PID)) *100 / ( SELECT COUNT(*) FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & ") AS P_COUNT", _
            "m_person A " & _
            "JOIN l_nation B ON(A.RACE = B.NATION_CODE)   ", _
            " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & " GROUP BY A.RACE ORDER BY C_COUNT DESC ")
        ElseIf RadioButton6.Checked = True Then 'สัญชาติ
            ds = Lc_Business.SELECT_TABLE("A.NATION AS CODE," & _
            "B.NATION_DESC AS CODE_DESC," & _
            "COUNT(DISTINCT(PID)) AS C_COUNT," & _
            "COUNT(DISTINCT(PID)) *100 / ( SELECT COUNT(*) FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & ") AS P_COUNT", _
            "m_person A " & _
            "JOIN l_nation B ON(A.NATION = B.NATION_CODE)   ", _
            " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & " GROUP BY A.NATION ORDER BY C_COUNT DESC ")
        ElseIf RadioButton7.Checked = True Then 'สถานะสมรส
            ds = Lc_Business.SELECT_TABLE("A.MSTATUS AS CODE," & _
            "B.MSTATUS_DESC AS CODE_DESC," & _
            "COUNT(DISTINCT(PID)) AS C_COUNT," & _
            "COUNT(DISTINCT(PID)) *100 / ( SELECT COUNT(*) FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & ") AS P_COUNT", _
            "m_person A " & _
            "JOIN l_mstatus B ON(A.MSTATUS = B.MSTATUS_CODE)   ", _
            " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' " & Wh & " GROUP BY A.MSTATUS ORDER BY C_COUNT DESC ")
        End If

        ' An empty breakdown clears the summary list and disables printing; otherwise DisplayData
        ' fills both the list and the report table.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            cmdPrint.Enabled = True
        Else
            Me.ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns each grouped row into a ListView1 row plus a report row, then appends a total row to
    ''' the list.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim listAry As String() = Nothing
        Dim dr As DataRow
        Dim c1 As Integer = 0
        Dim c2 As Integer = 0
        Dim c3 As Integer = 0
        Dim persent As Double = 0.0
        Dim litem1 As ListViewItem

        Dim dtRPT As DataTable
        dtRPT = New DataTable
        dtRPT.Clear()
        ' Sixteen string columns named FIELD1 to FIELD16; this method fills only FIELD1 through
        ' FIELD6.
        Dim TR1_1 As DataColumn = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim TR1_2 As DataColumn = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim TR1_3 As DataColumn = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim TR1_4 As DataColumn = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim TR1_5 As DataColumn = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim TR1_6 As DataColumn = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim TR1_7 As DataColumn = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim TR1_8 As DataColumn = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim TR1_9 As DataColumn = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim TR1_10 As DataColumn = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim TR1_11 As DataColumn = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim TR1_12 As DataColumn = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim TR1_13 As DataColumn = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim TR1_14 As DataColumn = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim TR1_15 As DataColumn = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim TR1_16 As DataColumn = New DataColumn("FIELD16", System.Type.GetType("System.String"))


        dtRPT.Columns.Add(TR1_1)
        dtRPT.Columns.Add(TR1_2)
        dtRPT.Columns.Add(TR1_3)
        dtRPT.Columns.Add(TR1_4)
        dtRPT.Columns.Add(TR1_5)
        dtRPT.Columns.Add(TR1_6)
        dtRPT.Columns.Add(TR1_7)
        dtRPT.Columns.Add(TR1_8)
        dtRPT.Columns.Add(TR1_9)
        dtRPT.Columns.Add(TR1_10)
        dtRPT.Columns.Add(TR1_11)
        dtRPT.Columns.Add(TR1_12)
        dtRPT.Columns.Add(TR1_13)
        dtRPT.Columns.Add(TR1_14)
        dtRPT.Columns.Add(TR1_15)
        dtRPT.Columns.Add(TR1_16)

        Try
            Me.ListView1.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)


                ' CODE becomes the item text, which ListView1_Click later reads as SubItems(0) to
                ' choose the persons to list.
                litem1 = Me.ListView1.Items.Add(dr.Item("CODE"))
                litem1.SubItems.Add(dr.Item("CODE_DESC"))
                ' Counts get thousands separators, so 1234 shows as "1,234", and percentages get
                ' two decimals, so 25 shows as "25.00"; null values show as zero.
                If Not IsDBNull(dr.Item("C_COUNT")) Then
                    litem1.SubItems.Add(CInt(dr.Item("C_COUNT")).ToString("#,##0"))
                Else
                    litem1.SubItems.Add("0")
                End If

                If Not IsDBNull(dr.Item("P_COUNT")) Then
                    litem1.SubItems.Add(CDbl(dr.Item("P_COUNT")).ToString("#,##0.00"))
                Else
                    litem1.SubItems.Add("0.00")
                End If

                ' Index is the row's position in the list, so rows 0, 2, 4 and so on get the
                ' alternating background.
                If litem1.Index Mod 2 = 0 Then
                    litem1.BackColor = Color.MintCream
                End If

                ' c1 accumulates the counts shown in the total row after the loop.
                c1 += CInt(dr.Item("C_COUNT"))
                c2 += CDbl(dr.Item("P_COUNT"))

                ' dsRpt is emptied before dtRPT is attached after the loop, so it ends up holding
                ' only this run's table at position 0, where cmdPrint_Click looks.
                dsRpt.Tables.Clear()

                'เริ่มการเพิ่มแถวข้อมูล
                Dim _drToAdd As DataRow

                _drToAdd = dtRPT.NewRow()


                ' Every report row repeats the same header, the name of the service unit vHcode
                ' with its short Thai prefix replaced by the long form, and the title below.
                _drToAdd("FIELD1") = "หน่วยบริการ : " & Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' The title follows the same radio button that chose the query in ShowData.
                If RadioButton1.Checked = True Then 'อาชีพ (ใหม่)
                    _drToAdd("FIELD2") = "รายงานจำนวนประชากรจำแนกตามประเภทอาชีพ (ใหม่)"
                ElseIf RadioButton2.Checked = True Then 'อาชีพ (เก่า)
                    _drToAdd("FIELD2") = "รายงานจำนวนประชากรจำแนกตามประเภทอาชีพ (เก่า)"
                ElseIf RadioButton3.Checked = True Then 'ศาสนา
                    _drToAdd("FIELD2") = "รายงานจำนวนประชากรจำแนกตามประเภทศาสนา"
                ElseIf RadioButton4.Checked = True Then 'การศึกษา
                    _drToAdd("FIELD2") = "รายงานจำนวนประชากรจำแนกตามประเภทการศึกษา"
                ElseIf RadioButton5.Checked = True Then 'เชื้อชาติ
                    _drToAdd("FIELD2") = "รายงานจำนวนประชากรจำแนกตามประเภทเชื้อชาติ"
                ElseIf RadioButton6.Checked = True Then 'สัญชาติ
                    _drToAdd("FIELD2") = "รายงานจำนวนประชากรจำแนกตามประเภทสัญชาติ"
                ElseIf RadioButton7.Checked = True Then 'สถานะสมรส
                    _drToAdd("FIELD2") = "รายงานจำนวนประชากรจำแนกตามประเภทสถานะสมรส"
                End If

                ' The report receives the raw query values, not the formatted strings shown on
                ' screen.
                _drToAdd("FIELD3") = dr.Item("CODE")
                _drToAdd("FIELD4") = dr.Item("CODE_DESC")
                _drToAdd("FIELD5") = dr.Item("C_COUNT")
                _drToAdd("FIELD6") = dr.Item("P_COUNT")

                dtRPT.Rows.Add(_drToAdd)

            Next

            dsRpt.Tables.Add(dtRPT)

            ' The total row has an empty code cell, so clicking it makes ShowData2 filter on an
            ' empty code; its percentage is fixed at 100.00 instead of summed.
            litem1 = Me.ListView1.Items.Add("")
            litem1.SubItems.Add("รวม")
            litem1.SubItems.Add(c1.ToString("#,##0"))
            litem1.SubItems.Add("100.00")

        Catch ex As Exception
            ' An exception ends the loop early and can leave the list partly filled.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim litem As ListViewItem
        ' When several rows are selected the last one's code wins; when none is selected tmpCode
        ' keeps its previous value and that code's persons are reloaded.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            litem = ListView1.SelectedItems(i)
            tmpCode = litem.SubItems(0).Text
        Next
        Cursor.Current = Cursors.WaitCursor
        Call ShowData2()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData2()
        Dim ds As DataSet
        Dim Wh As String = ""
        ' Backslashes and single quotes are doubled because the code is placed inside a quoted SQL
        ' literal, so O'Neil becomes 'O''Neil'.
        Dim safeCode As String = tmpCode.Replace("\", "\\").Replace("'", "''")
        ' Each branch must filter on the same column that ShowData groups on for that radio
        ' button, or the listed persons would not belong to the clicked code.
        If RadioButton1.Checked = True Then 'อาชีพ (ใหม่)
            Wh = " OCCUPATION_NEW = '" & safeCode & "'"
        ElseIf RadioButton2.Checked = True Then 'อาชีพ (เก่า)
            Wh = " OCCUPATION_OLD = '" & safeCode & "'"
        ElseIf RadioButton3.Checked = True Then 'ศาสนา
            Wh = " RELIGION = '" & safeCode & "'"
        ElseIf RadioButton4.Checked = True Then 'การศึกษา
            Wh = " EDUCATION = '" & safeCode & "'"
        ElseIf RadioButton5.Checked = True Then 'เชื้อชาติ
            Wh = " RACE = '" & safeCode & "'"
        ElseIf RadioButton6.Checked = True Then 'สัญชาติ
            Wh = " NATION = '" & safeCode & "'"
        ElseIf RadioButton7.Checked = True Then 'สถานะสมรส
            Wh = " MSTATUS = '" & safeCode & "'"
        End If

        ' Both branches repeat ShowData's base filters, and the checked branch adds the same
        ' TYPEAREA exclusion that ShowData puts in Wh, keeping the detail list in step with the
        ' counts.
        If CheckBox1.Checked = True Then
            ds = Lc_Business.SELECT_DATA("m_person", "WHERE " & Wh & " AND STATUS_AF <> '8' AND DISCHARGE = '9' AND TYPEAREA <> '4' " & _
                                         "ORDER BY NAME,LNAME  ")
        Else
            ds = Lc_Business.SELECT_DATA("m_person", "WHERE " & Wh & " AND STATUS_AF <> '8' AND DISCHARGE = '9' " & _
                                         "ORDER BY NAME,LNAME  ")
        End If

        ' An empty result only clears the person list.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
        Else
            Me.ListView2.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Renders each person row as one ListView2 item, decoding stored identity fields and looking
    ''' up names for coded values.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim listAry As String() = Nothing
        Dim dr As DataRow
        Dim litem2 As ListViewItem

        Dim Strmoo As String = ""
        Dim Strtmpstr As String = ""
        Dim thaiDate As Date
        Dim th As Date
        Dim strRowID As String
        Dim strBookdate As String


        ' MySQL_Sysdate must return exactly fourteen digits in yyyyMMddHHmmss form; this parse
        ' runs outside the Try, so any other format throws out of the method.
        thaiDate = Date.ParseExact(Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        strRowID = ""
        strBookdate = ""
        ' Icons come from ImageList1: index 2 for SEX "1", index 3 for any other value.
        Me.ListView2.SmallImageList = Me.ImageList1

        Try
            Me.ListView2.Items.Clear()
            ' Repainting is suspended while rows are added and resumes at EndUpdate after the
            ' loop.
            Me.ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr.Item("USER_REC")) Then Strtmpstr = Lc_Business.SELECT_NAME_USERID(dr.Item("USER_REC"))
                If dr.Item("SEX") = "1" Then
                    litem2 = Me.ListView2.Items.Add("", 2)
                Else
                    litem2 = Me.ListView2.Items.Add("", 3)
                End If

                ' Missing values are shown as "-" rather than skipped, so later cells stay under
                ' their headers.
                If Not IsDBNull(dr.Item("PID")) Then litem2.SubItems.Add(dr.Item("PID")) Else litem2.SubItems.Add("-")
                If Not IsDBNull(dr.Item("HN")) Then litem2.SubItems.Add(dr.Item("HN")) Else litem2.SubItems.Add("-")
                ' CID is stored encoded and passed through Decode; a decode failure puts an error
                ' text in this cell instead of aborting the whole list.
                If Not IsDBNull(dr.Item("CID")) Then
                    Try
                        litem2.SubItems.Add(Decode(dr.Item("CID")))
                    Catch ex As Exception
                        litem2.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else : litem2.SubItems.Add("-")
                End If


                ' The looked-up title prefix is joined directly in front of the decoded first and
                ' last names.
                If Not IsDBNull(dr.Item("PRENAME")) Then
                    Strmoo = Lc_Business.SELECT_NAME_PRENAME(dr.Item("PRENAME"))
                End If

                Try
                    litem2.SubItems.Add(Strmoo & Decode(dr.Item("NAME")) & " " & Decode(dr.Item("LNAME")))
                Catch ex As Exception
                    litem2.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try


                If dr.Item("SEX") = "1" Then
                    litem2.SubItems.Add("ชาย")
                Else
                    litem2.SubItems.Add("หญิง")
                End If

                If IsDBNull(dr.Item("BIRTH")) Then
                    litem2.SubItems.Add("ไม่มีข้อมูล")
                    litem2.SubItems.Add("")
                Else
                    If dr.Item("BIRTH") <> "" Then
                        ' BIRTH is read as a Gregorian yyyyMMdd string and 543 is added to its
                        ' year, so "19850315" becomes "25280315"; parsing that with the current
                        ' culture relies on that culture using the Thai Buddhist calendar to map
                        ' year 2528 back to the same day.
                        Dim strdate As String = ((dr.Item("BIRTH").ToString.Substring(0, 4)) + 543) & dr.Item("BIRTH").ToString.Substring(4, 4)
                        th = Date.ParseExact(strdate, "yyyyMMdd", CultureInfo.CurrentCulture)
                        ' CheckDate checks the date re-formatted as dd/MM/yyyy; when it fails,
                        ' both the birth date and age cells are left blank.
                        If CheckDate(th.ToString("dd/MM/yyyy")) Then
                            Dim date1 As Date = Date.ParseExact(strdate, "yyyyMMdd", CultureInfo.CurrentCulture)

                            Dim diffYear As Integer = 0
                            Dim diffMonth As Integer = 0
                            Dim diffDay As Integer = 0
                            Dim showDate As String = Nothing

                            ' The age comes from turning the elapsed TimeSpan into a DateTime
                            ' counted from year 1, January 1, then subtracting 1 from each part.
                            ' For example, 400 days gives year 2, February 5, which shows as 1
                            ' year, 1 month, 4 days.
                            If date1 < Date.Now Then
                                Dim diff = Date.Now - date1
                                Dim span = New DateTime(diff.Ticks)
                                diffYear = span.Year - 1
                                diffMonth = span.Month - 1
                                diffDay = span.Day - 1
                                showDate = diffYear.ToString() & " ปี " & diffMonth.ToString() & " เดือน " & diffDay.ToString() & " วัน "
                            Else
                                showDate = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' The birth date is shown with the current culture's abbreviated month
                            ' name.
                            litem2.SubItems.Add(Date.ParseExact(strdate, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            litem2.SubItems.Add(showDate)
                        Else
                            litem2.SubItems.Add("")
                            litem2.SubItems.Add("")
                        End If
                    Else
                        litem2.SubItems.Add("ไม่มีข้อมูล")
                        litem2.SubItems.Add("")
                    End If
                End If


                ' Marital status codes 1 to 6 and 9 get Thai labels, and an empty string gives an
                ' empty cell.
                If Not IsDBNull(dr.Item("MSTATUS")) Then
                    Select Case dr.Item("MSTATUS")
                        Case "1"
                            litem2.SubItems.Add("โสด")
                        Case "2"
                            litem2.SubItems.Add("คู่")
                        Case "3"
                            litem2.SubItems.Add("ม่าย")
                        Case "4"
                            litem2.SubItems.Add("หย่า")
                        Case "5"
                            litem2.SubItems.Add("แยก")
                        Case "6"
                            litem2.SubItems.Add("สมณะ")
                        Case "9"
                            litem2.SubItems.Add("ไม่ทราบ")
                        Case ""
                            litem2.SubItems.Add("")
                        Case Else
                    End Select
                Else : litem2.SubItems.Add("-")
                End If


                ' Race and nationality are both named through SELECT_NAME_NATION, matching the
                ' l_nation joins in ShowData.
                If Not IsDBNull(dr.Item("RACE")) Then
                    litem2.SubItems.Add(Lc_Business.SELECT_NAME_NATION(dr.Item("RACE")))
                Else : litem2.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("NATION")) Then
                    litem2.SubItems.Add(Lc_Business.SELECT_NAME_NATION(dr.Item("NATION")))
                Else : litem2.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("RELIGION")) Then
                    litem2.SubItems.Add(Lc_Business.SELECT_NAME_RELIGION(dr.Item("RELIGION")))
                Else : litem2.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("DISCHARGE")) Then
                    litem2.SubItems.Add(Lc_Business.SELECT_NAME_DISCHARGE(dr.Item("DISCHARGE")))
                Else : litem2.SubItems.Add("-")
                End If

                ' TYPEAREA is shown as its raw code.
                If Not IsDBNull(dr.Item("TYPEAREA")) Then
                    litem2.SubItems.Add(dr.Item("TYPEAREA"))
                Else : litem2.SubItems.Add("")
                End If

                ' FSTATUS 1 and 2 get labels. Any other value is shown raw and its cell is
                ' coloured orange; SubItems(14) is this cell because it is the fifteenth column.
                If Not IsDBNull(dr.Item("FSTATUS")) Then
                    If dr.Item("FSTATUS") = "1" Then
                        litem2.SubItems.Add("เจ้าบ้าน")
                    ElseIf dr.Item("FSTATUS") = "2" Then
                        litem2.SubItems.Add("ผู้อาศัย")
                    Else
                        litem2.SubItems.Add(dr.Item("FSTATUS"))
                        litem2.SubItems(14).BackColor = Color.Orange
                    End If
                Else
                    litem2.SubItems.Add("")
                End If

                If litem2.Index Mod 2 = 0 Then
                    litem2.BackColor = Color.MintCream
                End If
                ' STATUS_AF "0" overrides the alternating background with orange for the row.
                If dr.Item("STATUS_AF").ToString = "0" Then
                    litem2.BackColor = Color.Orange
                End If

                ' strRowID is updated only after a row is complete, so the error message shows the
                ' ROWID of the row just before the one that failed.
                strRowID = dr.Item("ROWID")
            Next
            Me.ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message & " " & strRowID & "", "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        Dim litem As ListViewItem
        ' The PID cell of the last selected item becomes the module-level pPID that frmPersonAdd
        ' is opened with.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            litem = ListView2.SelectedItems(i)
            pPID = litem.SubItems(1).Text
        Next
        Dim pA As New frmPersonAdd()
        pA.ShowDialog()
        ' pPID is cleared after the modal dialog closes so that later uses of it do not pick up
        ' this person.
        pPID = ""
    End Sub
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        Dim pd As New frmReportView
        ' The report definition is loaded from a Reports folder under the application's startup
        ' folder.
        pd.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPersonOccupa.rdlc"
        pd.ReportViewer1.LocalReport.DataSources.Clear()
        ' A ReportDataSource is matched to the dataset in the report definition by name, so
        ' "DataSet20F" must equal the dataset name declared in rptPersonOccupa.rdlc.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)

        pd.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the viewer is set up but never shown; otherwise it
        ' opens modally.
        If ClsLicense.strForTest = "1" Then

        Else
            pd.ShowDialog()
        End If
    End Sub
End Class
