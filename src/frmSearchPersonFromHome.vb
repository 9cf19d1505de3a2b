' Lets the user find houses by exact house number, list each one with its sub-district and
' district names, then pick a house to list its residents and pick a resident. Typing in
' txtHouseSearch and pressing Enter, or clicking cmdSearch1, runs searchData, which fills
' ListView1 through DisplayData. Clicking a house runs ListView1Action, which stores the house's
' HID in hHID, queries m_person and fills ListView2 through DisplayData2. Clicking a resident
' leaves that person's PID in pPID and closes the form.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Public Class frmSearchPersonFromHome

    ''' <summary>
    ''' Holds the address text of the most recently selected house, used only to build the Label1
    ''' heading.
    ''' </summary>
    Dim tmpAddress As String = ""

    Private Sub frmSearchPersonFromHome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' The HID column has width 0, so it stays hidden, but it is the item text that
            ' ListView1Action reads back as SubItems(0).
            .Columns.Add("HID", 0, HorizontalAlignment.Center)
            .Columns.Add("บ้านเลขที่", 190, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        '--List2

        With ListView2
            ' The first column carries only the sex icon from ImageList1; PID is hidden at width 0
            ' and read by ListView2_Click as SubItems(1).
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Focus starts in the search box, so the user can type a house number and press Enter
        ' straight away.
        txtHouseSearch.Select()
    End Sub

    Private Sub cmdSearch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch1.Click
        Call searchData()
    End Sub

    Private Sub txtHouseSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHouseSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' Enter goes through the button handler, so the keyboard and the button both run
                ' searchData.
                Call cmdSearch1_Click(Me.cmdSearch1, New System.EventArgs())
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub searchData()
        Dim sql As String
        Dim ds As DataSet

        Cursor.Current = Cursors.WaitCursor

        sql = "HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE" & _
              ",VILLANAME" & _
              ",IFNULL(STATUS_AF,'') AS STATUS_AF" & _
              ",IFNULL(STATUS,'') AS STATUS"
        ' The house number must match exactly and is escaped before being concatenated. VILLAGE+0
        ' makes MySQL compare villages as numbers, so "10" sorts after "9" rather than before "2".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(sql, " m_home", " WHERE HOUSE = '" & MySqlHelper.EscapeString(txtHouseSearch.Text) & "' ORDER BY VILLAGE+0")

        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' The count is formatted with grouping, e.g. 1234 rows gives "จำนวน 1,234 หลัง".
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"

        Else
            ' Clearing ListView1 on an empty result keeps the houses from an earlier search off
            ' the screen. ListView2 is left as it was.
            ListView1.Items.Clear()
            Label3.Text = "จำนวน 0 หลัง"

        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim dr As DataRow
        Dim Province As String = ""
        Dim Ampur As String = ""
        Dim Tumbon As String = ""
        Dim Address As String = ""

        Try
            ListView1.Items.Clear()

            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                ' Each row makes three separate lookups that turn its area codes into names, so
                ' the number of calls grows with the row count.
                Province = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(dr("CHANGWAT").ToString)
                Ampur = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(dr("CHANGWAT").ToString, dr("AMPUR").ToString)
                Tumbon = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(dr("CHANGWAT").ToString, dr("AMPUR").ToString, dr("TAMBON").ToString)

                ' When VILLAGE is "00", the address uses VILLANAME. Otherwise the code is shown as
                ' a number, e.g. "05" becomes "ม.5".
                If dr("VILLAGE") = "00" Then
                    Address = dr("HOUSE").ToString & " " & dr("VILLANAME") & " ต." & Tumbon & " อ." & Ampur
                Else
                    Address = dr("HOUSE").ToString & " ม." & CInt(dr("VILLAGE")).ToString("#0") & " ต." & Tumbon & " อ." & Ampur

                End If

                item = ListView1.Items.Add(dr("HID"))
                item.SubItems.Add(Address)

                ' Colours are applied in order, so later tests override earlier ones: STATUS "0"
                ' (pink) beats STATUS_AF "0" (orange), which beats the mint on even rows.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                If dr("STATUS_AF").ToString = "0" Then
                    item.BackColor = Color.Orange
                End If

                If dr("STATUS").ToString() = "0" Then
                    item.BackColor = Color.LightPink
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub ListView1Action()
        Dim Item As ListViewItem
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Item = ListView1.SelectedItems.Item(i)

            ' SubItems(0) is the hidden HID. If several items are selected, the last one's HID and
            ' address win.
            hHID = Item.SubItems(0).Text
            tmpAddress = Item.SubItems(1).Text

        Next
        Label1.Text = "รายชื่อคนในบ้านเลขที่ " & tmpAddress

        '   ----เพื่อการแสดงค่าใน ListView2 ตามค่า   ListView1   ด้วย hHID
        Dim ds As DataSet

        ' Fetches the residents of the house in hHID, excluding rows whose STATUS_AF is '8', with
        ' the latest BIRTH first.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HID = '" & MySqlHelper.EscapeString(hHID) & "' AND STATUS_AF <> '8' ORDER BY BIRTH DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)

        Else
            ListView2.Items.Clear()

        End If

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim dr As DataRow
        Dim Userid As String = ""
        Dim prename As String = ""
        Dim dtSysdate As DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", CultureInfo.CurrentCulture)

        ListView2.SmallImageList = Me.ImageList1

        Try
            ListView2.Items.Clear()

            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                If IsDBNull(dr("USER_REC")) = False Then
                    Userid = ClsBusiness.Lc_Business.SELECT_NAME_USERID(dr("USER_REC"))
                End If

                ' SEX "1" takes image index 0 and every other value takes index 1. The same test
                ' chooses the sex label below.
                If dr("SEX") = "1" Then
                    item = ListView2.Items.Add("", 0)

                Else
                    item = ListView2.Items.Add("", 1)

                End If

                item.SubItems.Add(dr("PID"))

                If IsDBNull(dr("PRENAME")) = False Then
                    prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                item.SubItems.Add(prename & ModEncrypt.Decode(dr("NAME")) & " " & ModEncrypt.Decode(dr("LNAME")))

                If dr("SEX") = "1" Then
                    item.SubItems.Add("ชาย")
                Else
                    item.SubItems.Add("หญิง")
                End If

                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("")
                Else

                    Dim CalBirth As String = ""
                    Dim tmpDate As DateTime
                    Dim tmpDateCal As DateTime
                    Dim tmpY As Integer = 0
                    Dim tmpM As Integer = 0
                    Dim tmpD As Integer = 0
                    Dim tmpT As String = Nothing

                    ' The year text plus 543 is numeric addition, and the result is then
                    ' concatenated with the month and day. For example, "19900115" gives
                    ' 1990+543=2533 and then "25330115".
                    CalBirth = (dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4)
                    tmpDate = DateTime.ParseExact(CalBirth, "yyyyMMdd", CultureInfo.CurrentCulture)

                    ' A shifted birth date that is not earlier than now shows an invalid-date
                    ' message instead of an age.
                    If tmpDate < DateTime.Now Then
                        ' The elapsed ticks become a DateTime counted from 1 January of year 1, so
                        ' subtracting 1 from each part gives years, months and days. For example,
                        ' 400 days lands on 5 February of year 2, which gives "1 ปี 1 เดือน 4
                        ' วัน".
                        tmpDateCal = New DateTime((DateTime.Now - tmpDate).Ticks)

                        tmpY = tmpDateCal.Year - 1
                        tmpM = tmpDateCal.Month - 1
                        tmpD = tmpDateCal.Day - 1
                        tmpT = tmpY.ToString & " ปี " & tmpM.ToString & " เดือน " & tmpD.ToString & " วัน "

                    Else
                        tmpT = "วันเดือนปีเกิดไม่ถูกต้อง"

                    End If

                    ' The same shifted string is parsed again for display as day, abbreviated
                    ' month and year in the current culture.
                    item.SubItems.Add(DateTime.ParseExact((dr("BIRTH").ToString.Substring(0, 4) + 543) & dr("BIRTH").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                    item.SubItems.Add(tmpT)
                End If

                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                If dr("STATUS_AF").ToString = "0" Then
                    item.BackColor = Color.Orange
                End If

                ' Any DISCHARGE other than "9" turns the row pink, overriding both the orange and
                ' the mint.
                If dr("DISCHARGE").ToString <> "9" Then
                    item.BackColor = Color.LightPink
                End If
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click

        Dim Item As ListViewItem
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Item = ListView2.SelectedItems.Item(i)

            ' The hidden PID of the clicked resident goes to pPID. The form then closes even if
            ' nothing was selected, and in that case pPID keeps its earlier value.
            pPID = Item.SubItems(1).Text

        Next
        Me.Close()

    End Sub
End Class
