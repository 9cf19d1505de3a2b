' Lists the people born on the date held in sBDATE and lets the user pick one of them. On load,
' the form builds the list columns and calls ShowData. ShowData queries m_person for that birth
' date and hands the rows to DisplayData2, which fills one list row per person. Double-clicking a
' row stores its PID in nbPID and closes the form, so the caller reads nbPID once the form has
' closed.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.IO.Compression
Imports System.Globalization
Public Class frmSearchNBbirth
    ''' <summary>
    ''' The eight columns must stay in this order, because DisplayData2 adds subitems by position
    ''' and the double-click handler reads PID from subitem 1; the age column has width 0, so it
    ''' holds the age text without showing it.
    ''' </summary>
    Private Sub frmSearchNBbirth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With ListView2
            .Columns.Add("", 30, HorizontalAlignment.Center) 'สถานะ
            .Columns.Add("PID", 100, HorizontalAlignment.Center) 'PID
            .Columns.Add("HN", 100, HorizontalAlignment.Center) 'HN
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        Call ShowData()
    End Sub

    Private Sub ShowData()
        Dim ds_rv As DataSet
        ' Backslashes and single quotes are doubled so that the date fits inside the quoted
        ' literal of the WHERE clause; rows with STATUS_AF 8 are left out.
        Dim sSafeDate As String = Replace(Replace(sBDATE, "\", "\\"), "'", "''")
        ds_rv = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE BIRTH = '" & sSafeDate & "' AND STATUS_AF <> '8' " & _
                                                    "ORDER BY BIRTH DESC,NAME,LNAME ")
        If ds_rv.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds_rv)
            ' The count uses a thousands separator, so 1234 rows show as 1,234.
            Label3.Text = "จำนวน " & ds_rv.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ' With no rows the old list is cleared, so an earlier result never stays on screen.
            ListView2.Items.Clear()
            Label3.Text = "จำนวน 0 คน"
        End If
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim sArr() As String = Nothing
        Dim Rows As DataRow
        Dim lvi As ListViewItem
        Dim provider As CultureInfo = CultureInfo.CurrentCulture
        Dim UserName As String = ""
        Dim _sysdate As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", provider)
        Dim sPre As String = ""
        Dim sMoo As String = ""
        Dim strYear As String = ""
        ListView2.SmallImageList = ImageList1
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Rows = ds.Tables(0).Rows(i)

                If Not IsDBNull(Rows("USER_REC")) Then
                    UserName = ClsBusiness.Lc_Business.SELECT_NAME_USERID(Rows("USER_REC"))
                End If

                ' SEX "1" gets image 2 and the male label further down; any other value, including
                ' an empty one, gets image 3 and the female label.
                If Rows("SEX") = "1" Then
                    lvi = ListView2.Items.Add("", 2)
                Else
                    lvi = ListView2.Items.Add("", 3)
                End If

                If Not IsDBNull(Rows("PID")) Then
                    lvi.SubItems.Add(Rows("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(Rows("HN")) Then
                    lvi.SubItems.Add(Rows("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(Rows("CID")) Then
                    ' A CID that fails to decode shows an error text in that cell only, so one bad
                    ' row does not stop the rest of the list.
                    Try
                        lvi.SubItems.Add(Decode(Rows("CID")))
                    Catch ex As Exception
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(Rows("PRENAME")) Then
                    sPre = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Rows("PRENAME"))
                End If
                Try
                    lvi.SubItems.Add(sPre & Decode(Rows("NAME")) & " " & Decode(Rows("LNAME")))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If Rows("SEX") = "1" Then
                    lvi.SubItems.Add("ชาย")
                Else
                    lvi.SubItems.Add("หญิง")
                End If

                ' Each branch below adds exactly two subitems, birth date and age, so every row
                ' keeps the same number of columns.
                If IsDBNull(Rows("BIRTH")) Then
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                    lvi.SubItems.Add("")
                Else
                    If Rows("BIRTH") <> "" Then
                        ' BIRTH is read as yyyyMMdd and 543 is added to its year before parsing,
                        ' so 19900515 becomes 25330515.
                        Dim sYMD As String = CDbl(Rows("BIRTH").ToString.Substring(0, 4)) + 543
                        sYMD &= Rows("BIRTH").ToString.Substring(4, 4)
                        ' Only a date that CheckDate accepts fills the date and age columns;
                        ' otherwise both are left blank.
                        If CheckDate(Date.ParseExact(sYMD, "yyyyMMdd", provider).ToString("dd/MM/yyyy")) Then 'ถ้าเป็นวันที่ถูกต้อง
                            Dim Pattaya As Date = Date.ParseExact(sYMD, "yyyyMMdd", provider)
                            Dim Age As Integer = 0
                            Dim _monthage As Integer = 0
                            Dim _dayage As Integer = 0
                            Dim sAge As String = Nothing
                            If Pattaya < DateTime.Now Then 'ถ้าวันเกิดน้อยกว่าวันปัจจุบัน
                                ' The span is turned into a Date that counts from 1 January of
                                ' year 1, so each part minus one gives whole years, months and
                                ' days; 400 days becomes 5 February of year 2, shown as 1 year 1
                                ' month 4 days.
                                Dim _difference As TimeSpan = DateTime.Now - Pattaya
                                Dim _BirthDate As New Date(_difference.Ticks)
                                Age = _BirthDate.Year - 1
                                _monthage = _BirthDate.Month - 1
                                _dayage = _BirthDate.Day - 1

                                sAge = Age.ToString & " ปี " & _monthage.ToString & " เดือน " & _dayage.ToString & " วัน "
                            Else 'ถ้ามากกว่าวันปัจจุบัน
                                sAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            lvi.SubItems.Add(Date.ParseExact(sYMD, "yyyyMMdd", provider).ToString("d MMM yyyy"))
                            lvi.SubItems.Add(sAge)
                        Else 'ถ้าเป็นวันที่ไม่ถูกต้อง
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                        End If
                    Else '---------------------------------------------ถ้า birth เป็นข้อความว่าง หรือ ""
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                        lvi.SubItems.Add("")
                    End If
                End If
                ' Index starts at zero, so the first, third and fifth rows, and so on, get the
                ' tinted background.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' Any other error ends the loop and shows its message under the title Error002.
            MessageBox.Show(ex.Message & " " & strYear, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        Dim i As Integer
        ' When several rows are selected, the PID of the last one in SelectedItems is the one
        ' kept.
        For i = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems.Item(i)
                nbPID = .SubItems(1).Text
            End With
        Next
        Me.Close()
    End Sub
End Class
