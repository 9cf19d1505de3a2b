' Lets the user pick one person from a household and returns that person's PID through
' ModVariable.cvPID. On load, ListView2 lists the residents of the house in ModVariable.hHID,
' leaving out the person in ModVariable.pPID. The user can also search houses by house number into
' ListView1. Clicking a house stores its HID in ModVariable.hHID and reloads the resident list
' through the same query and DisplayData2. Clicking a resident writes cvPID and closes the form.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Public Class frmPersonHomeData
    ''' <summary>
    ''' Address text of the house last clicked in ListView1, kept between clicks for Label1;
    ''' DisplayData declares its own local of the same name, so searches never change this field.
    ''' </summary>
    Dim tmpAddress As String = ""
    Private Sub frmPersonHomeData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 190, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True  'ทำเส้นลายตาราง

        With ListView2
            ' The untitled first column holds the sex icon, and PID gets zero width so it stays
            ' hidden but can still be read back as SubItems(1) in ListView2_Click.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True  'ทำเส้นลายตาราง

        ' Lists the residents of house hHID, minus person pPID and rows with STATUS_AF '8', newest
        ' birth first; a Nothing in either shared variable becomes an empty string before
        ' escaping.
        Dim lb_ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HID = '" & MySqlHelper.EscapeString(If(ModVariable.hHID, "")) & "' AND PID <> '" & MySqlHelper.EscapeString(If(ModVariable.pPID, "")) & "'  AND STATUS_AF <> '8' ORDER BY BIRTH DESC ")

        If lb_ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(lb_ds)
        Else
            ListView2.Items.Clear()
        End If

    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strColumn() As String = Nothing
        Dim itmX As ListViewItem
        Dim tmpUser As String = ""
        Dim row As DataRow
        Dim num As Integer
        Dim tmpName As String = ""
        Dim tmpPreName As String = ""
        Dim str_GetTime As DateTime = DateTime.ParseExact((ClsBusiness.Lc_Business.MySQL_Sysdate()), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)
        ListView2.SmallImageList = ImageList1
        Try
            With ListView2
                'คลีลิกส์ก่อนใส่ข้อมูลใหม่
                .Items.Clear()

                ' Redraw stays suspended while rows are added and resumes at EndUpdate.
                .BeginUpdate()

                For num = 0 To ds.Tables(0).Rows.Count - 1
                    row = ds.Tables(0).Rows(num)

                    'USER_REC
                    If Not IsDBNull(row.Item("USER_REC")) Then tmpUser = ClsBusiness.Lc_Business.SELECT_NAME_USERID(row.Item("USER_REC"))

                    'แสดงรูป
                    If row.Item("SEX") = "1" Then
                        ' The row icon comes from ImageList1: index 0 when SEX is "1", index 1 for
                        ' any other value.
                        itmX = .Items.Add("", 0)
                    Else
                        itmX = .Items.Add("", 1)
                    End If
                    itmX.SubItems.Add(row.Item("PID"))       'PID

                    'รวมชื่อ+นามสกุล
                    If Not IsDBNull(row.Item("PRENAME")) Then tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(row.Item("PRENAME"))  'PreName
                    ' When PRENAME is null, tmpPreName keeps whatever an earlier row set, starting
                    ' from an empty string.
                    itmX.SubItems.Add(tmpPreName & Decode(row.Item("NAME")) & " " & Decode(row.Item("LNAME")))

                    '------ เพศ 
                    If row.Item("SEX") = "1" Then
                        itmX.SubItems.Add("ชาย") 'SEX
                    Else
                        itmX.SubItems.Add("หญิง") 'SEX
                    End If

                    '------ ลงมูลวันเกิด + อายุ
                    If IsDBNull(row.Item("BIRTH")) Then
                        itmX.SubItems.Add("")
                    Else
                        'คำนวณอายุ
                        Dim tmpLong As DateTime = DateTime.ParseExact(row.Item("BIRTH"), "yyyyMMdd", CultureInfo.CurrentCulture)
                        Dim tmpAge As String
                        Dim diffResult As System.TimeSpan
                        Dim ddateResult As System.DateTime

                        Dim Years As Integer = 0
                        Dim Months As Integer = 0
                        Dim Days As Integer = 0

                        If tmpLong < Date.Now Then
                            diffResult = Date.Now - tmpLong
                            ' The elapsed ticks are rebuilt as a date counted from 1 January of
                            ' year 1, so Month - 1 and Day - 1 give the extra months and days
                            ' elapsed.
                            ddateResult = New DateTime(diffResult.Ticks)

                            Years = ddateResult.Year - 544
                            Months = ddateResult.Month - 1
                            Days = ddateResult.Day - 1

                            tmpAge = Years.ToString & " ปี " & Months.ToString & " เดือน " & Days.ToString & " วัน "
                        Else
                            ' A birth date that is not in the past shows this message instead of
                            ' an age.
                            tmpAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' Adds 543 to the four-digit year, keeps MMdd, then reparses and formats
                        ' the result, so "20100315" becomes "25530315" and then "15 Mar 2553",
                        ' with the month name set by the current culture.
                        itmX.SubItems.Add(DateTime.ParseExact(CStr(CDbl(row.Item("BIRTH").ToString.Substring(0, 4)) + 543) & row.Item("BIRTH").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        itmX.SubItems.Add(tmpAge)
                    End If


                    'flag สีตามเงื่อนไข
                    If itmX.Index Mod 2 = 0 Then itmX.BackColor = Color.MintCream 'แถวละสี
                    ' Each check can overwrite the colour set before it, so LightPink (DISCHARGE
                    ' not "9") wins over Orange, and Orange wins over the MintCream stripe on even
                    ' rows.
                    If row.Item("STATUS_AF").ToString = "0" Then itmX.BackColor = Color.Orange   'ผู้ป่วยจำหน่ายจากหมู่บ้าน 
                    If row.Item("DISCHARGE").ToString <> "9" Then itmX.BackColor = Color.LightPink   'มีรายการจำหน่าย แต่ยังไม่สมบูรณ์

                Next

                'หยุดการอัพเดทข้อมูลในกริด
                .EndUpdate()

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim i As Integer
        Dim tItem As ListViewItem
        ' If several rows are selected the last one's PID is kept; if none are, cvPID keeps its
        ' old value and the form still closes.
        For i = 0 To ListView2.SelectedItems.Count - 1
            tItem = ListView2.SelectedItems(i)
            ModVariable.cvPID = tItem.SubItems(1).Text
        Next
        Me.Close()
    End Sub


    Private Sub cmdSearch1_Click(sender As Object, e As EventArgs) Handles cmdSearch1.Click
        searchData()
    End Sub
    Private Sub txtHouseSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHouseSearch.KeyDown
        Try
            ' Pressing Enter in the search box runs the same search as the button.
            If e.KeyCode = Keys.Enter Then
                cmdSearch1_Click(cmdSearch1, New System.EventArgs())
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub searchData()
        Dim lb_ds As DataSet
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Matches HOUSE exactly and sorts by VILLAGE+0, which MySQL compares as a number, so
        ' village "10" comes after "9".
        lb_ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS", " m_home", " WHERE HOUSE = '" & MySqlHelper.EscapeString(txtHouseSearch.Text) & "' ORDER BY VILLAGE+0")

        ' When nothing matches, ListView1 and Label3 keep the results of the previous search.
        If lb_ds.Tables(0).Rows.Count > 0 Then
            DisplayData(lb_ds)
            Label3.Text = "จำนวน " & lb_ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strColumn() As String = Nothing
        Dim itmX As ListViewItem
        Dim tmpProvince As String = ""
        Dim tmpAmphur As String = ""
        Dim tmpTambon As String = ""
        Dim tmpAddress As String = ""

        Dim row As DataRow
        Dim num As Integer

        Try
            With ListView1
                'คลีลิกส์ก่อนใส่ข้อมูลใหม่
                .Items.Clear()

                .BeginUpdate()

                For num = 0 To ds.Tables(0).Rows.Count - 1
                    row = ds.Tables(0).Rows(num)

                    tmpProvince = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(row.Item("CHANGWAT").ToString)
                    tmpAmphur = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(row.Item("CHANGWAT").ToString, row.Item("AMPUR").ToString)
                    tmpTambon = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(row.Item("CHANGWAT").ToString, row.Item("AMPUR").ToString, row.Item("TAMBON").ToString)

                    ' Builds a short address from the house number, the village number with
                    ' leading zeros dropped, and the looked-up tambon and amphur names; for
                    ' example HOUSE "12/3" with VILLAGE "05" gives "12/3 ม.5 ต.<tambon>
                    ' อ.<amphur>".
                    tmpAddress = row.Item("HOUSE").ToString & " ม." & CInt(row.Item("VILLAGE")).ToString("#0") & " ต." & tmpTambon & " อ." & tmpAmphur 'ที่อยู่

                    ' HID goes into the zero-width first column, and ListView1Action reads it back
                    ' from SubItems(0).
                    itmX = ListView1.Items.Add(row.Item("HID")) 'HID
                    itmX.SubItems.Add(tmpAddress)       'ที่อยู่เต็ม

                    'flag สีตามเงื่อนไข
                    If itmX.Index Mod 2 = 0 Then itmX.BackColor = Color.MintCream 'แถวละสี
                    If row.Item("STATUS_AF").ToString = "0" Then itmX.BackColor = Color.Orange   'จำหน่าย
                    ' As in DisplayData2, later checks override earlier ones: an incomplete STATUS
                    ' "0" shows LightPink even when STATUS_AF is "0".
                    If row.Item("STATUS").ToString = "0" Then itmX.BackColor = Color.LightPink   'รายการยังไม่สมบูรณ์

                Next

                'หยุดการอัพเดทข้อมูลในกริด
                .EndUpdate()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '-------------------------------------------------------------------------------------------------------------

    Private Sub ListView1Action()
        Dim i As Integer
        Dim tItem As ListViewItem
        Dim ds As DataSet

        ' Only the last selected row's HID and address are kept; with no selection, hHID is
        ' unchanged and the current household is reloaded.
        For i = 0 To ListView1.SelectedItems.Count - 1
            tItem = ListView1.SelectedItems(i)
            ModVariable.hHID = tItem.SubItems(0).Text
            tmpAddress = tItem.SubItems(1).Text
        Next
        Label1.Text = "รายชื่อคนในบ้านเลขที่ " & tmpAddress
        ' Repeats the load-time resident query for the newly chosen house, so ListView2 always
        ' shows the household named by hHID.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HID = '" & MySqlHelper.EscapeString(If(ModVariable.hHID, "")) & "' AND PID <> '" & MySqlHelper.EscapeString(If(ModVariable.pPID, "")) & "' AND STATUS_AF <> '8' ORDER BY BIRTH DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub


End Class
