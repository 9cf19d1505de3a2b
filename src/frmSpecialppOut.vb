' Lists people who have entries in my_specialpp with no matching m_specialpp row (same PID,
' PPSPECIAL and DATE_SERV), shows all entries of the person the user picks, and copies the checked
' entries into m_specialpp. Control runs from Load to the Timer1 tick, then Showdata and
' DisplayData2 for the person list; a click on ListView2 leads to ShowData2 and DisplayData for
' the entry list, and cmdAdd_Click inserts rows and then calls ShowData2 again. The selected
' person's PID is held in pPID, which ShowData2 and cmdAdd_Click both read, so a person must be
' clicked first. Zero-width columns in ListView1 carry raw values that cmdAdd_Click reads back by
' position.
Imports System.Globalization

Public Class frmSpecialppOut
    ''' <summary>
    ''' Builds the columns of both lists and enables Timer1, so the first query runs from the timer
    ''' tick after Load has finished rather than inside it.
    ''' </summary>
    Private Sub frmSpecialppOut_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label5.Text = ""
        With ListView1
            ' Column order fixes the SubItems indexes used elsewhere: 0 holds the raw DATE_SERV as
            ' item text, 3 the activity code, 6 the raw PPSPLACE and 7 the SERVPLACE, all of which
            ' cmdAdd_Click reads back; columns 6 and 7 have zero width so they stay hidden.
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสกิจกรรม", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
            .Columns.Add("SERVPLACE", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' Index 0 holds the PID and index 3 the full name, the two values ListView2_Click
            ' reads; HN and CID sit in zero-width columns.
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Reloads the person list; the entry list and its count are cleared first because they belong
    ''' to a person who may no longer be listed.
    ''' </summary>
    Private Sub Showdata()
        Dim DT As DataSet
        Cursor.Current = Cursors.WaitCursor
        Label5.Text = ""
        ListView1.Items.Clear()
        Label6.Text = "จำนวน 0 รายการ"
        If RadioButton1.Checked = True Then
            Dim strSQL As String

            ' The left join to m_specialpp with C.PID IS NULL keeps only my_specialpp entries not
            ' yet recorded for that person, code and date, and GROUP BY B.PID collapses them to
            ' one row per person; RadioButton1 also limits the codes to those starting with 1B2.
            strSQL = " WHERE A.PPSPECIAL LIKE '1B2%' AND DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME"
            DT = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.PPSPLACE", "my_specialpp A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_specialpp C ON(B.PID = C.PID AND A.PPSPECIAL = C.PPSPECIAL AND A.DATE_SERV = C.DATE_SERV ) ", strSQL)
        Else
            ' The same query without the activity-code filter.
            DT = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.PPSPLACE", "my_specialpp A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_specialpp C ON(B.PID = C.PID AND A.PPSPECIAL = C.PPSPECIAL AND A.DATE_SERV = C.DATE_SERV ) ", _
                " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME")
        End If
        If DT.Tables(0).Rows.Count > 0 Then
            DisplayData2(DT)
            ' The count uses a thousands separator, so 1234 rows shows as 1,234.
            Label17.Text = "จำนวน " & DT.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per person. Each branch adds exactly one subitem per column,
    ''' which keeps later indexes aligned, and a failed decode shows a placeholder instead of
    ''' stopping the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim iCnt As Integer
        Dim dr As DataRow
        Dim lvwitems As ListViewItem
        Dim arr As String() = Nothing
        Dim s As String = ""
        Dim tbeg As String = ""
        Dim TNAME As String = ""
        Dim MN As String = ""
        Dim AE_DESCRIPTIONS As String = ""
        Dim ICD_DESCRIPTION1 As String = ""
        Dim Current_year As String = ""
        Dim Current_month As String = ""
        Dim Current_day As String = ""
        Dim Current_date_2 As String = ""
        Dim Current_date_3 As String = ""
        Dim DAYOFF As String = ""
        Dim PID_2 As String = ""
        Dim CID_2 As String = ""
        Dim NAME_2 As String = ""
        Dim ADDRESS_2 As String = ""

        Try

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For iCnt = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iCnt)

                lvwitems = ListView2.Items.Add(dr("PID"))
                If Not IsDBNull(dr("HN")) Then
                    lvwitems.SubItems.Add(dr("HN"))
                Else
                    lvwitems.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' CID is stored encoded; if ModEnCrypt.Decode throws, only this row's CID
                        ' cell becomes the placeholder.
                        lvwitems.SubItems.Add(ModEnCrypt.Decode(CStr(dr("CID"))))
                        CID_2 = ModEnCrypt.Decode(CStr(dr("CID")))
                    Catch myerror As Exception
                        lvwitems.SubItems.Add("ข้อมูลผิดพลาด")
                        CID_2 = ""
                    End Try
                Else
                    lvwitems.SubItems.Add("-")
                End If

                TNAME = ""
                If Not IsDBNull(dr("PRENAME")) Then
                    TNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(dr("PRENAME")))
                End If

                Try
                    ' The name is the prefix looked up from the PRENAME code, then the decoded
                    ' first and last names with a space between them; if either decode throws, the
                    ' whole name becomes the placeholder.
                    lvwitems.SubItems.Add(TNAME & "" & ModEnCrypt.Decode(CStr(dr("NAME"))) & " " & ModEnCrypt.Decode(CStr(dr("LNAME"))))
                    NAME_2 = TNAME & "" & ModEnCrypt.Decode(CStr(dr("NAME"))) & " " & ModEnCrypt.Decode(CStr(dr("LNAME")))
                Catch myerror As Exception
                    lvwitems.SubItems.Add("ข้อมูลผิดพลาด")
                    NAME_2 = ""
                End Try

                'หาที่อยู่ PID 
                ADDRESS_2 = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(CStr(dr("PID")))
                ' The address comes from a separate lookup call for each person, so a list of N
                ' people makes N calls.
                lvwitems.SubItems.Add(ADDRESS_2)

                ' Rows with an even index are shaded to give alternating stripes.
                If lvwitems.Index Mod 2 = 0 Then
                    lvwitems.BackColor = Color.MintCream
                End If
            Next

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message & s & tbeg, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs Showdata once and then disables the timer; the first tick uses the interval set in the
    ''' designer.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Showdata()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Stores the clicked person's PID in pPID and shows the name (SubItems 3) in Label5, then
    ''' loads that person's entries.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim i As Integer
        Dim itm As ListViewItem
        For i = 0 To ListView2.SelectedItems.Count - 1
            itm = ListView2.SelectedItems(i)
            pPID = itm.SubItems(0).Text
            Label5.Text = itm.SubItems(3).Text
        Next
        ShowData2()

    End Sub

    ''' <summary>
    ''' Loads every my_specialpp entry for the person in pPID in date order, whether or not it is
    ''' already recorded. PPSPECIAL2 holds the matching m_specialpp code, or an empty string when
    ''' there is none, and DisplayData uses it to mark recorded rows.
    ''' </summary>
    Private Sub ShowData2()
        Dim DT As DataSet
        DT = ClsBusiness.Lc_Business.SELECT_TABLE("A.DATE_SERV,A.PPSPECIAL,A.PPSPLACE,A.SERVPLACE,BIRTH,IFNULL(C.PPSPECIAL,'') AS PPSPECIAL2", " my_specialpp A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_specialpp C ON(B.PID = C.PID AND A.PPSPECIAL = C.PPSPECIAL AND A.DATE_SERV = C.DATE_SERV)", " WHERE B.PID = '" & SqlText(CStr(pPID)) & "' AND B.STATUS_AF <> '8'  ORDER BY A.DATE_SERV ")
        If DT.Tables(0).Rows.Count > 0 Then
            DisplayData(DT)
            Label6.Text = "จำนวน " & DT.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label6.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per entry and keeps raw values beside the display text so
    ''' cmdAdd_Click can reuse them.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim iCnt As Integer
        Dim dr As DataRow
        Dim lvwitems As ListViewItem
        Dim arr As String() = Nothing
        Dim s As String = ""
        Dim tbeg As String = ""
        Dim TNAME As String = ""
        Dim MN As String = ""
        Dim AE_DESCRIPTIONS As String = ""
        Dim ICD_DESCRIPTION1 As String = ""
        Dim Current_year As String = ""
        Dim Current_month As String = ""
        Dim Current_day As String = ""
        Dim Current_date_2 As String = ""
        Dim Current_date_3 As String = ""
        Dim DAYOFF As String = ""
        Dim AGE As String = ""
        Dim Y1_D As Integer
        Dim M1_D As Integer
        Dim D1_D As Integer
        Dim TBIRTH As String = ""
        Dim AGE1 As String = ""

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For iCnt = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iCnt)

                If dr("DATE_SERV") <> "" Then
                    lvwitems = ListView1.Items.Add(dr("DATE_SERV"))
                    ' Adds 543 to the first four digits of DATE_SERV, parses the result as
                    ' yyyyMMdd in the current culture, and formats it as day, short month name and
                    ' year.
                    lvwitems.SubItems.Add(DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & CStr(dr("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvwitems = ListView1.Items.Add("")
                    lvwitems.SubItems.Add("")
                End If

                If IsDBNull(dr("BIRTH")) Then
                    lvwitems.SubItems.Add("")
                Else
                    If dr("BIRTH") <> "" Then
                        ' Birth date gets the same 543 shift on its first four digits before it is
                        ' parsed.
                        TBIRTH = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & CStr(dr("BIRTH").ToString.Substring(4, 4))

                        ' The age is worked out only when the shifted birth date passes
                        ' ModEnCrypt.CheckDate; otherwise the age cell stays blank.
                        If ModEnCrypt.CheckDate(DateTime.ParseExact(TBIRTH, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            Current_date_3 = CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & CStr(dr("DATE_SERV").ToString.Substring(4, 4))

                            Dim Date1_DT As DateTime = DateTime.ParseExact(Current_date_3, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim Date2_DT As DateTime = DateTime.ParseExact(TBIRTH, "yyyyMMdd", CultureInfo.CurrentCulture)               ' DOB

                            Y1_D = 0
                            M1_D = 0
                            D1_D = 0
                            AGE1 = vbNullString

                            If Date2_DT < Date1_DT Then
                                Dim t12 = Date1_DT - Date2_DT
                                ' The difference between the dates becomes a DateTime counted from
                                ' the first day of year 1, so subtracting one from its year, month
                                ' and day gives an approximate years/months/days age. For a
                                ' 400-day gap the DateTime is 5 February of year 2, which gives
                                ' 1/1/4.
                                Dim d12 As New DateTime(t12.Ticks)

                                Y1_D = d12.Year - 1
                                M1_D = d12.Month - 1
                                D1_D = d12.Day - 1
                                AGE = Y1_D.ToString & "/" & M1_D.ToString & "/" & D1_D.ToString
                            Else
                                ' A birth date on or after the service date gives 0/0/0.
                                AGE = "0/0/0"
                            End If

                            lvwitems.SubItems.Add(AGE)
                        Else
                            lvwitems.SubItems.Add("")
                            AGE = ""
                        End If
                    Else
                        AGE = "ไม่มีข้อมูล"
                        lvwitems.SubItems.Add("")
                    End If
                End If

                If Not IsDBNull(dr("PPSPECIAL")) Then
                    lvwitems.SubItems.Add(dr("PPSPECIAL"))
                    ' Column 4 shows the description looked up for the code, while column 3 keeps
                    ' the code itself for cmdAdd_Click.
                    lvwitems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(CStr(dr("PPSPECIAL"))))
                Else
                    lvwitems.SubItems.Add("")
                    lvwitems.SubItems.Add("")
                End If
                If Not IsDBNull(dr("PPSPLACE")) Then
                    ' The visible place column joins the code with the looked-up hospital name,
                    ' and the hidden column right after it keeps the bare code.
                    lvwitems.SubItems.Add(dr("PPSPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CStr(dr("PPSPLACE"))))
                    lvwitems.SubItems.Add(dr("PPSPLACE"))
                Else
                    lvwitems.SubItems.Add("")
                    lvwitems.SubItems.Add("")
                End If
                If Not IsDBNull(dr("SERVPLACE")) Then
                    lvwitems.SubItems.Add(dr("SERVPLACE"))
                Else
                    lvwitems.SubItems.Add("")
                End If

                If lvwitems.Index Mod 2 = 0 Then
                    lvwitems.BackColor = Color.MintCream
                End If

                ' An entry already in m_specialpp has PPSPECIAL2 equal to its own code, so it
                ' turns light green over the stripe; an unrecorded entry has an empty PPSPECIAL2
                ' and keeps its stripe.
                If dr("PPSPECIAL") = dr("PPSPECIAL2") Then
                    lvwitems.BackColor = Color.LightGreen
                End If
            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Either radio button reloads the person list with its own filter.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Showdata()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Showdata()
    End Sub

    ''' <summary>
    ''' Checks or unchecks every entry row to match CheckBox1.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            For c = 0 To ListView1.Items.Count - 1
                ListView1.Items(c).Checked = True
            Next
        Else
            For c = 0 To ListView1.Items.Count - 1
                ListView1.Items(c).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies each checked entry of the selected person into m_specialpp. It skips an entry when a
    ''' row with the same PID, code, date and place already exists with STATUS_AF other than 8, then
    ''' reloads the entry list so the new rows show green.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim DT As DataSet
        Dim PPSPECIAL_SERV As String
        Dim SERVPLACE As String
        Dim DATE_SERV_NEW As String
        Dim D_UPDATE As String
        Dim PPSPLACE As String
        Dim i As ListViewItem

        ' Takes the first four characters of MySQL_Sysdate as a number, subtracts 543 and appends
        ' the next ten characters; this is computed once and shared by every insert in the loop.
        D_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & CStr(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))

        For Each i In ListView1.Items
            If i.Checked = True Then

                PPSPECIAL_SERV = ""
                PPSPECIAL_SERV = i.SubItems(3).Text
                PPSPLACE = i.SubItems(6).Text
                DATE_SERV_NEW = i.SubItems(0).Text
                SERVPLACE = i.SubItems(7).Text
                DT = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_specialpp ", " WHERE  PID = '" & SqlText(CStr(pPID)) & "' AND PPSPECIAL = '" & SqlText(PPSPECIAL_SERV) & "'  AND DATE_SERV = '" & SqlText(DATE_SERV_NEW) & "' AND PPSPLACE = '" & SqlText(PPSPLACE) & "' AND STATUS_AF <> '8'")
                If DT.Tables(0).Rows.Count = 0 Then
                    ' Each inserted row gets an empty SEQ, STATUS_AF 1, and the hospital code,
                    ' provider and user taken from ModVariable.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,PPSPECIAL,PPSPLACE,SERVPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & ModVariable.vHcode & "','" & SqlText(CStr(pPID)) & "','','" & SqlText(DATE_SERV_NEW) & "','" & SqlText(PPSPECIAL_SERV) & "','" & SqlText(PPSPLACE) & "','" & SqlText(SERVPLACE) & "','" & ModVariable.vPROVIDER_ID & "','" & D_UPDATE & "','" & ModVariable.vUSERID & "','1'")
                End If
            End If
        Next

        ShowData2()
    End Sub

    ''' <summary>
    ''' Prepares text for a quoted SQL literal by doubling backslashes and then single quotes, so
    ''' O'Ne\ becomes O''Ne\\; Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
