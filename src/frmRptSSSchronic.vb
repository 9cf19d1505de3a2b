''' <summary>
''' Lists chronic-disease records whose service date falls within the range chosen in two date
''' pickers. ShowData turns both picker dates into yyyyMMdd strings. It then queries the joined
''' person, chronic, code and service tables through ClsBusiness.Lc_Business and passes the
''' resulting DataSet to DisplayData. DisplayData fills ListView1 with one row per record, and
''' ShowData sets the count label. The columns created on Load must exist first, because DisplayData
''' adds sub-items in exactly that column order. ShowData is reached from both the search button and
''' the timer tick.
''' </summary>
Public Class frmRptSSSchronic

    Private Sub frmRptSSSchronic_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView1

            ' The first column holds the row key with a sex icon. The sex column below has width
            ' 0, so it is hidden, but its sub-item still keeps the later cells aligned.
            .Columns.Add("", 25, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("คำนำหน้า", 80, HorizontalAlignment.Right)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("รหัสโรคเรื้อรัง", 100, HorizontalAlignment.Center)
            .Columns.Add("ประเภทโรคเรื้อรัง", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 250, HorizontalAlignment.Left)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        ' Loads the data once, because the timer turns itself off after this tick and fires again
        ' only if re-enabled.
        ShowData()
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim DS As DataSet
        Dim DATE_START As String
        Dim DATE_END As String
        Dim Tdate1 As String = ""
        Dim Tdate2 As String = ""



        '------------------Like to AD------------------
        DATE_START = DateTimePicker1.Value.ToString("yyyyMMdd")
        DATE_END = DateTimePicker2.Value.ToString("yyyyMMdd")

        ' Takes 543 from the four-digit year and keeps month and day, so 25670315 becomes
        ' 20240315. These strings are compared directly with D.DATE_SERV, and both ends of the
        ' range are inclusive.
        DATE_START = CDbl(DATE_START.ToString.Substring(0, 4) - 543) & DATE_START.ToString.Substring(4, 4)
        DATE_END = CDbl(DATE_END.ToString.Substring(0, 4) - 543) & DATE_END.ToString.Substring(4, 4)

        '-------------------------------------------------------------------------------------

        DS = ClsBusiness.Lc_Business.SELECT_TABLE("B.CHI_ROWID,A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,C.CODE,C.DESC_T,B.HMAIN,D.DATE_SERV",
                                          "m_person A JOIN m_chi_chronic B ON(A.PID = B.HN) JOIN l_chronic_ssop C ON(B.DX = C.CODE) JOIN m_service D ON(B.INVNO = D.SEQ) ",
                                          " WHERE (D.DATE_SERV >= '" & DATE_START & "' AND D.DATE_SERV <= '" & DATE_END & "') " & " ORDER BY A.PID,D.DATE_SERV,B.HMAIN")

        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData(DS)
            Label3.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' The list is cleared here because DisplayData, which otherwise does the clearing, is
            ' not called for an empty result.
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 รายการ"
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub DisplayData(ds As DataSet)
        Dim Myline() As String = Nothing
        Dim dr As DataRow
        Dim lsvItem As ListViewItem
        Dim i As Integer
        Dim PatientName As String = ""
        Dim PatientPID As String = ""
        Dim ST As String = ""

        i = 0

        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' Picks image index 0 from ImageList1 when SEX is "1" and index 1 otherwise.
                If dr("SEX") = "1" Then
                    lsvItem = ListView1.Items.Add(dr("CHI_ROWID"), 0)
                Else
                    lsvItem = ListView1.Items.Add(dr("CHI_ROWID"), 1)
                End If

                If dr("PID") <> "" Then
                    lsvItem.SubItems.Add(dr("PID"))
                    PatientPID = dr("PID")
                Else
                    lsvItem.SubItems.Add("")
                End If

                If IsDBNull(dr("PRENAME")) = False Then
                    PatientName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                    lsvItem.SubItems.Add(PatientName)
                Else
                    lsvItem.SubItems.Add("")
                End If

                Try
                    ' A failure decoding either name part affects only this cell, which gets an
                    ' error text, so the row keeps its full column count.
                    lsvItem.SubItems.Add(Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                Catch ex As Exception
                    lsvItem.SubItems.Add("มีข้อผิดพลาด!!!")

                End Try

                If dr("SEX") = "1" Then
                    lsvItem.SubItems.Add("ชาย")
                Else
                    lsvItem.SubItems.Add("หญิง")
                End If

                If IsDBNull(dr("BIRTH")) = True Then
                    lsvItem.SubItems.Add("ไม่มีข้อมูล")
                Else
                    If dr("BIRTH") <> "" Then
                        Dim aa As String
                        ' Adds 543 to the birth year before parsing with the current culture, the
                        ' reverse of the shift in ShowData.
                        aa = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)

                        Dim DateVal As DateTime = DateTime.ParseExact(aa, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        If (CheckDate(DateVal.ToString("dd/MM/yyyy")) = True) Then
                            Dim BD As Date = DateTime.ParseExact(aa, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim Age As String
                            Dim y As Integer = 0
                            Dim m As Integer = 0
                            Dim d As Integer = 0
                            Age = Nothing

                            If (BD < Date.Now) Then
                                ' The elapsed ticks are read as a date counted from 1 January of
                                ' year 1, so one is taken off each part. For example, 400 days
                                ' gives 5 February of year 2, which yields y=1, m=1, d=4.
                                Dim age1 As New DateTime((Date.Now - BD).Ticks)
                                y = age1.Year - 1
                                m = age1.Month - 1
                                d = age1.Day - 1
                                Age = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "
                            Else
                                Age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' Only the whole years are shown. A birth date not before now leaves y
                            ' at 0, so the cell shows 0.
                            lsvItem.SubItems.Add(y)
                        Else
                            lsvItem.SubItems.Add("")
                        End If

                    Else
                        lsvItem.SubItems.Add("ไม่มีข้อมูล")
                    End If

                End If

                If IsDBNull(dr("CODE")) = False Then
                    lsvItem.SubItems.Add(dr("CODE"))
                Else
                    lsvItem.SubItems.Add("")
                End If

                If IsDBNull(dr("DESC_T")) = False Then
                    lsvItem.SubItems.Add(dr("DESC_T"))
                Else
                    lsvItem.SubItems.Add("")
                End If

                If dr("DATE_SERV") <> "" Then
                    ' Applies the same 543 year shift as the birth date, so 20240315 is parsed as
                    ' 25670315. The date is then shown as day, short month name and year.
                    lsvItem.SubItems.Add(Date.ParseExact(CDbl(
                        dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lsvItem.SubItems.Add("")
                End If

                If IsDBNull(dr("HMAIN")) = False Then
                    lsvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("HMAIN")))
                Else
                    lsvItem.SubItems.Add("")
                End If

                ' Even-indexed rows get a tinted background to band the list.
                If lsvItem.Index Mod 2 = 0 Then
                    lsvItem.BackColor = Color.MintCream
                End If

            Next

            ListView1.EndUpdate()


        Catch ex As Exception
            ' Any other error stops filling at the failing row. The message includes the last
            ' non-empty PID that was read.
            MessageBox.Show(ex.Message & ":" & PatientPID & ":" & ST, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdProcSearch_Click(sender As Object, e As EventArgs) Handles cmdProcSearch.Click
        ' Runs the same query as the timer, using the pickers' current values.
        ShowData()
    End Sub

End Class
