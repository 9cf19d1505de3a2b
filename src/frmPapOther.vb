''' <summary>
''' Lists service records from my_pap that have no matching n_ca_cirvix entry for the same PID,
''' service hospital and date, and lets the user record entries for the checked rows. Load builds
''' the ListView columns, then Showdata runs the query and passes the rows to DisplayData2.
''' DisplayData2 fills the list and, alongside it, a string table kept in dsRpt. Button1 reads the
''' hidden columns of each checked row, inserts one n_ca_cirvix row per item, and calls Showdata
''' again so those records drop out of the list. Button1's SubItems indices depend on the column
''' order set in Load.
''' </summary>
Public Class frmPapOther

    Private Sub frmPapOther_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me.ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            ' Zero-width columns stay hidden but still hold values. VACCINEPLACE (index 6)
            ' receives HOSPCODE and DATE_SERV (index 7) the raw date string, and Button1 reads
            ' both by index.
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
        Showdata()
    End Sub

    Private Sub Showdata()
        Dim Squery As String = "B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.DATE_SERV,A.HOSPCODE"
        ' The LEFT JOIN plus C.PID IS NULL in the WHERE keeps only my_pap rows with no n_ca_cirvix
        ' row matching on person, hospital and service date.
        Dim Sform As String = "my_pap A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN n_ca_cirvix C ON(B.PID = C.PID AND A.HOSPCODE = C.HOSP_SERV AND A.DATE_SERV = C.DATE_SERV ) "
        ' Only persons with DISCHARGE '9' and TYPEAREA 1, 3 or 5 are listed, sorted by the stored
        ' NAME value.
        Dim Swhere As String = " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL ORDER BY B.NAME "

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(Squery, Sform, Swhere)
        ' On zero rows the list is cleared here because DisplayData2 is skipped, so dsRpt keeps
        ' whatever table the previous fill left.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            ' The count is shown with thousands separators, e.g. 1234 rows displays as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Report data set whose table is replaced on each DisplayData2 fill.
    ''' </summary>
    Dim dsRpt As New DataSet
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim WHNAME() As String = Nothing
        Dim tmpAddress As String = ""
        Dim errstr As String = ""
        Dim Tambon As String = ""
        Dim Amphur As String = ""
        Dim strHNAME As String = ""
        Dim Result As String = ""
        Dim tmp_prename As String = ""
        Dim tmp_cid As String = ""
        Dim tmp_name As String = ""


        ' Fifteen string columns are created, but the loop fills only FIELD2 to FIELD8 and
        ' FIELD10, leaving the rest null.
        Dim tblChw As New DataTable
        tblChw.Clear()
        Dim NewRow As DataRow
        Dim field1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim field2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim field3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim field4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim field5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim field6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim field7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim field8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim field9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim field10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim field11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim field12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim field13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim field14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim field15 As New DataColumn("FIELD15", Type.GetType("System.String"))

        tblChw.Columns.Add(field1)
        tblChw.Columns.Add(field2)
        tblChw.Columns.Add(field3)
        tblChw.Columns.Add(field4)
        tblChw.Columns.Add(field5)
        tblChw.Columns.Add(field6)
        tblChw.Columns.Add(field7)
        tblChw.Columns.Add(field8)
        tblChw.Columns.Add(field9)
        tblChw.Columns.Add(field10)
        tblChw.Columns.Add(field11)
        tblChw.Columns.Add(field12)
        tblChw.Columns.Add(field13)
        tblChw.Columns.Add(field14)
        tblChw.Columns.Add(field15)

        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends redrawing until EndUpdate after the loop.
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' Clearing here, with the table added after the loop, leaves dsRpt holding
                    ' only this run's table.
                    dsRpt.Tables.Clear()
                    NewRow = tblChw.NewRow()
                    Dim lt As ListViewItem
                    lt = Me.ListView2.Items.Add(.Item("PID"))
                    ' Each branch below adds exactly one subitem per column, so the positions
                    ' Button1 reads stay aligned. Missing values become "-" or "".
                    If Not IsDBNull(.Item("HN")) Then
                        lt.SubItems.Add(.Item("HN"))
                    Else
                        lt.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("CID")) Then
                        ' A value that Decode cannot handle shows an error text in that cell and
                        ' leaves the report CID empty, instead of aborting the whole fill.
                        Try
                            lt.SubItems.Add(Decode(CStr(.Item("CID"))))
                            tmp_cid = (Decode(CStr(.Item("CID"))))
                        Catch ex As Exception
                            lt.SubItems.Add("ข้อมูลผิดพลาด")
                            tmp_cid = ""
                        End Try
                    Else
                        lt.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("PRENAME")) Then
                        tmp_prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    Else
                        tmp_prename = ""
                    End If
                    Try
                        ' The title from PRENAME is joined directly to the decoded first name,
                        ' with one space before the decoded last name.
                        lt.SubItems.Add(tmp_prename & Decode(CStr(.Item("NAME"))) & " " & Decode(CStr(.Item("LNAME"))))
                        tmp_name = tmp_prename & Decode(CStr(.Item("NAME"))) & " " & Decode(CStr(.Item("LNAME")))
                    Catch ex As Exception
                        lt.SubItems.Add("ข้อมูลผิดพลาด")
                        tmp_name = ""
                    End Try
                    If .Item("DATE_SERV") <> "" Then
                        ' The first four characters are read as a year and raised by 543, and the
                        ' last four are kept as month and day. For example, 20230115 becomes
                        ' 25660115, which is parsed as yyyyMMdd with the current culture and shown
                        ' as d MMM yyyy.
                        lt.SubItems.Add(Date.ParseExact((CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & (.Item("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lt.SubItems.Add("")
                    End If
                    If Not IsDBNull(.Item("HOSPCODE")) Then
                        lt.SubItems.Add(.Item("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("HOSPCODE")))
                        lt.SubItems.Add(.Item("HOSPCODE"))
                    Else
                        lt.SubItems.Add("")
                        lt.SubItems.Add("")
                    End If
                    lt.SubItems.Add(.Item("DATE_SERV"))
                    ' Rows at even index (0, 2, 4, ...) are tinted, giving alternating bands.
                    If lt.Index Mod 2 = 0 Then lt.BackColor = Color.MintCream

                    ' The unit name comes from vHname, with its abbreviated hospital prefix
                    ' expanded to the full wording.
                    NewRow.Item("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    NewRow.Item("FIELD3") = .Item("PID")
                    NewRow.Item("FIELD4") = .Item("HN")
                    NewRow.Item("FIELD5") = tmp_cid
                    NewRow.Item("FIELD6") = tmp_name

                    NewRow.Item("FIELD7") = Date.ParseExact((CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & (.Item("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    NewRow.Item("FIELD8") = .Item("HOSPCODE")

                    NewRow.Item("FIELD10") = .Item("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(.Item("HOSPCODE"))

                    tblChw.Rows.Add(NewRow)

                End With
            Next
            dsRpt.Tables.Add(tblChw)
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & errstr & strHNAME, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        ' Opens a new instance of this same form modally. It runs its own Load and query and has
        ' its own dsRpt.
        Dim frm As New frmPapOther
        frm.ShowDialog()
    End Sub

    Dim dsRpt2 As New DataSet
    Dim tmpAll As Integer = 0
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Sets every row's check state to match the checkbox, so one click checks or unchecks all
    ''' listed rows.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
        Else
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = False
            Next
        End If
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        ' The first four characters of the server date are read as a year and lowered by 543, e.g.
        ' 2566 becomes 2023. The next ten characters are appended unchanged, and the result is
        ' stored as D_UPDATE.
        Dim tmp_Date As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        For Each item As ListViewItem In ListView2.Items
            If item.Checked Then
                Dim tmp_typearea, tmp_hospcode As String
                tmp_typearea = ""
                tmp_hospcode = ""
                ' Despite their names, tmp_typearea receives the hidden HOSPCODE value (index 6)
                ' and tmp_hospcode the raw DATE_SERV (index 7). The insert below puts them into
                ' HOSP_SERV and DATE_SERV respectively.
                tmp_typearea = item.SubItems(6).Text
                tmp_hospcode = item.SubItems(7).Text

                ' Each checked row gets RESULT and STATUS_AF of '1', HOSPCODE from vHcode and
                ' USER_REC from vUSERID. Its HOSP_SERV and DATE_SERV match the join in Showdata,
                ' so the re-query drops it from the list.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_ca_cirvix (HOSPCODE,PID,DATE_SERV,HOSP_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)",
                                                                  "'" & vHcode & "','" &
                                                                  SqlText(item.SubItems(0).Text) & "','" &
                                                                  SqlText(tmp_hospcode) & "','" &
                                                                  SqlText(tmp_typearea) & "','1','" &
                                                                  tmp_Date & "','" &
                                                                  vUSERID & "','1'")

            End If
        Next
        Cursor.Current = Cursors.Default
        Showdata()
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal. Nothing yields an empty string, and
    ''' backslashes and single quotes are each doubled, e.g. it's\x becomes it''s\\x.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
