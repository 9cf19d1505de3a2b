' Lists everyone in the current house and lets the user change who is recorded as the head of the
' house. On load, the form adds the list columns and calls Showdata, which queries m_person and
' passes the rows to DisplayData2 to fill ListView2. Clicking a row stores its PID and
' family-status text in two form fields. Button1 and Button2 read those fields to write the change
' to m_home and m_person, then reload the list.
Imports ClsBusiness.Lc_Business
Imports ClsBusinessEntity.Lc_BusinessEntity
Public Class frmFstatus
    ''' <summary>
    ''' Set by ListView2_Click and read by both buttons; reloading the list does not clear them, so
    ''' the buttons still act on the last clicked person after a refresh.
    ''' </summary>
    Dim tmpPID As String = "" : Dim tmpFSTATUS As String = ""
    Private Sub frmFstatus_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Button2 only demotes a head of the house, so it stays off until a row showing that
        ' status is clicked.
        Button2.Enabled = False
        Me.Text = "บุคคลในบ้านเลขที่ " & hHOUSE & " หมู่ที่ " & CInt(hVILLAGE).ToString("#0") & " ต." _
        & SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) _
        & " อ." & SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR) _
        & " จ." & SELECT_NAME_PROVINCE(hCHANGWAT)

        ' Column order fixes the subitem indexes that ListView2_Click reads: index 1 is the family
        ' status and index 2 is the PID.
        With ListView2
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("สถานะในครอบครัว", 120, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("สถานะสมรส", 120, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
        Showdata()
    End Sub
    Private Sub Showdata()
        Dim ds As DataSet
        ' Rows come youngest first, because BIRTH holds yyyyMMdd text and sorts by date when
        ' sorted descending.
        ds = SELECT_DATA("m_person", "WHERE HID = '" & hHID & "' ORDER BY BIRTH DESC ")
        ' With no rows, DisplayData2 is skipped, so the list keeps whatever it showed before.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim str() As String = Nothing
        Dim uname As String = ""
        Dim dt As DataRow
        Dim fname As String = "" : Dim sname As String = ""
        Dim lvw As ListViewItem
        Dim sysdate As Date = Date.ParseExact(MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        ListView2.SmallImageList = ImageList1
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dt = ds.Tables(0).Rows(i)

                If Not IsDBNull(dt("USER_REC")) Then
                    uname = SELECT_NAME_USERID(dt("USER_REC"))
                End If

                ' SEX "1" selects image 2, and any other value selects image 3; the sex column
                ' below uses the same test.
                If dt("SEX") = "1" Then
                    lvw = ListView2.Items.Add("", 2)
                Else
                    lvw = ListView2.Items.Add("", 3)
                End If

                ' Only FSTATUS "1" is shown as head of the house; every other value, including "2"
                ' written by the buttons, is shown as a resident.
                If dt("FSTATUS") = "1" Then
                    lvw.SubItems.Add("เจ้าบ้าน")
                Else
                    lvw.SubItems.Add("ผู้อาศัย")
                End If

                If Not IsDBNull(dt("PID")) Then
                    lvw.SubItems.Add(dt("PID"))
                Else
                    lvw.SubItems.Add("-")
                End If

                If Not IsDBNull(dt("HN")) Then
                    lvw.SubItems.Add(dt("HN"))
                Else
                    lvw.SubItems.Add("-")
                End If

                If Not IsDBNull(dt("CID")) Then
                    lvw.SubItems.Add(Decode(dt("CID")))
                Else
                    lvw.SubItems.Add("-")
                End If

                sname = ""
                If Not IsDBNull(dt("PRENAME")) Then
                    sname = SELECT_NAME_PRENAME(dt("PRENAME"))
                End If
                lvw.SubItems.Add(sname & Decode(dt("NAME")) & " " & Decode(dt("LNAME")))

                If dt("SEX") = "1" Then
                    lvw.SubItems.Add("ชาย")
                Else
                    lvw.SubItems.Add("หญิง")
                End If

                If IsDBNull(dt("BIRTH")) Then
                    lvw.SubItems.Add("ไม่มีข้อมูล")
                    lvw.SubItems.Add("")
                Else
                    If dt("BIRTH") <> "" Then 'เช็คค่าว่าง
                        ' Adds 543 to the year and keeps month and day, e.g. 19900515 becomes
                        ' 25330515; the result is then parsed with the current culture's calendar.
                        Dim bir As String = CDbl(dt("BIRTH").ToString.Substring(0, 4)) + 543 & dt("BIRTH").ToString.Substring(4, 4) 'ปีพ.ศ. + เดือน วัน
                        Dim bd As Date = Date.ParseExact(bir, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' The date and age columns are filled only when CheckDate accepts the
                        ' dd/MM/yyyy text; otherwise both are left blank so the later columns stay
                        ' aligned.
                        If CheckDate(bd.ToString("dd/MM/yyyy")) Then
                            Dim temp As Date = Date.ParseExact(bir, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim ty, tm, td As Integer : ty = 0 : tm = 0 : td = 0 : Dim str_strl_age As String = Nothing
                            If temp < Date.Now() Then
                                Dim diff As System.TimeSpan = Date.Now - temp
                                ' The span's ticks are read as a date counted from year 1, month
                                ' 1, day 1, so subtracting 1 from each part gives the age; a
                                ' 40-day span gives day 10 of month 2, which reads as 0 years 1
                                ' month 9 days.
                                Dim d As New System.DateTime(diff.Ticks)
                                ty = d.Year - 1 : tm = d.Month - 1 : td = d.Day - 1
                                str_strl_age = ty.ToString + " ปี " + tm.ToString + " เดือน " + td.ToString + " วัน "
                            Else
                                ' A birth date that is not before now gets a message instead of an
                                ' age.
                                str_strl_age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            lvw.SubItems.Add(Date.ParseExact(bir, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            lvw.SubItems.Add(str_strl_age)
                        Else
                            lvw.SubItems.Add("")
                            lvw.SubItems.Add("")
                        End If
                    Else
                        lvw.SubItems.Add("ไม่มีข้อมูล")
                        lvw.SubItems.Add("")
                    End If
                End If

                If Not IsDBNull(dt("MSTATUS")) Then
                    ' A code outside 1 to 7 adds no subitem, so that row's marital-status column
                    ' stays empty.
                    Select Case dt("MSTATUS")
                        Case "1" : lvw.SubItems.Add("โสด")
                        Case "2" : lvw.SubItems.Add("คู่")
                        Case "3" : lvw.SubItems.Add("ม่าย")
                        Case "4" : lvw.SubItems.Add("หย่า")
                        Case "5" : lvw.SubItems.Add("แยก")
                        Case "6" : lvw.SubItems.Add("สมณะ")
                        Case "7" : lvw.SubItems.Add("ไม่ทราบ")
                    End Select
                Else
                    lvw.SubItems.Add("-")
                End If

                ' Even rows get an alternating tint; the check below runs after it, so a STATUS_AF
                ' of "0" turns the row orange whatever its position.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.MintCream
                End If
                If dt("STATUS_AF").ToString = "0" Then
                    lvw.BackColor = Color.Orange
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(sender As Object, e As System.EventArgs) Handles ListView2.Click
        ' Reads the selection so the stored PID and status come from the row that is now selected.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems.Item(i)
                tmpPID = .SubItems(2).Text
                tmpFSTATUS = .SubItems(1).Text
            End With
        Next
        If tmpFSTATUS = "เจ้าบ้าน" Then
            Button2.Enabled = True
        Else
            Button2.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If tmpPID = "" Then
            MessageBox.Show("กรุณาเลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The three updates must run in this order: first all household members are set to "2",
        ' then the chosen PID is set to "1". Doing it the other way round would reset the new head
        ' as well.
        Updatem_table("m_home", "HEADID = '" & tmpPID & "'", " HID = '" & hHID & "'")
        Updatem_table("m_person", "FSTATUS = '2'", " HID = '" & hHID & "'")
        Updatem_table("m_person", "FSTATUS = '1'", " HID = '" & hHID & "' AND PID = '" & tmpPID & "'")

        Showdata()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        If tmpPID = "" Then
            MessageBox.Show("กรุณาเลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' On Yes, the house's HEADID is cleared and only the selected person is set to resident,
        ' which leaves the house with no head until Button1 assigns one.
        If MessageBox.Show("หากกำหนดเจ้าบ้านเป็นผู้อาศัยจะทำให้ข้อมูลเจ้าบ้านในแฟ้ม Home ถูกยกเลิก คุณต้องการดำเนินการต่อหรือไม่ กด Yes หากต้องการ กด No หากไม่ต้องการ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
            Updatem_table("m_home", "HEADID = ''", " HID = '" & hHID & "'")
            Updatem_table("m_person", "FSTATUS = '2'", " HID = '" & hHID & "' AND PID = '" & tmpPID & "'")
            Showdata()
        Else
            Exit Sub
        End If
    End Sub
End Class
