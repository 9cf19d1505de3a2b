' Shows every service visit for one service date as a detail list in a list view. On load, the
' form sets its title from sDATE_SERV, builds the columns and calls ShowData. ShowData runs one
' joined query and passes the DataSet to DisplayData. DisplayData adds one list row per record and
' runs a second query for each row to decide its highlight colour. The form also reads
' module-level values such as sDATE_SERV, vICD10TH and vICD10OP, which must be set before it
' opens.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Public Class frmOPServiceDetail
    Private Sub frmOPServiceDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The stored date is yyyyMMdd text. The first four characters are the year, and 543 is
        ' added to it before the remaining MMdd is appended and the whole is parsed as yyyyMMdd in
        ' the current culture. For example, "20240315" becomes "25670315" and is then shown as "d
        ' MMM yyyy". The same conversion is repeated in DisplayData for birth and service dates.
        Me.Text = "รายละเอียดการให้บริการ" & Space(1) & Date.ParseExact(((CDbl(sDATE_SERV.ToString.Substring(0, 4)) + 543) & sDATE_SERV.ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
        With ListView1
            ' Column order must match the order in which DisplayData adds subitems. This first
            ' narrow column holds only the sex icon from the small image list, and the zero-width
            ' SEQ and sex columns still carry values.
            .Columns.Add("", 25, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 250, HorizontalAlignment.Left)
            .Columns.Add("การวินิจฉัย", 250, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 60, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("ชีพจร", 60, HorizontalAlignment.Center)
            .Columns.Add("หายใจ", 100, HorizontalAlignment.Center)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        ShowData()
    End Sub

    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        ' The person join drops visits whose PID has no person row. The left join to l_icd10 keeps
        ' visits with no matching diagnosis code. Rows with STATUS_AF '8' are excluded. SEQ+0
        ' makes the SEQ text sort numerically within each name.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE)", " WHERE (DATE_SERV = '" & ModVariable.sDATE_SERV & "') AND A.STATUS_AF <> '8' ORDER BY DATE_SERV,NAME,LNAME,SEQ+0 ")
        If dt.Tables(0).Rows.Count > 0 Then
            DisplayData(dt)
            Me.Label3.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " คน"
        Else
            ' With no rows, the list is emptied so results from an earlier load do not remain.
            Me.ListView1.Items.Clear()
            Me.Label3.Text = "จำนวน 0 คน"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim substrings() As String = Nothing
        Dim lvi As ListViewItem
        Dim name_prename As String = ""
        Dim pid As String = ""
        ' pid and sSEQ keep the values from the last row read, so the error message can identify
        ' the row being processed when a failure occurs.
        Dim sSEQ As String = ""
        With ListView1
            Me.ListView1.SmallImageList = Me.ImageList1
            Try
                Me.ListView1.Items.Clear()
                Me.ListView1.BeginUpdate()
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    Dim dr As DataRow = ds.Tables(0).Rows(i)
                    ' SEX "1" selects image index 0 and any other value selects index 1. The same
                    ' test later picks the sex text.
                    If dr("SEX") = "1" Then
                        lvi = Me.ListView1.Items.Add("", 0)
                    Else
                        lvi = Me.ListView1.Items.Add("", 1)
                    End If

                    ' Every field branch adds exactly one subitem, even when the value is empty,
                    ' so each cell stays under its column header.
                    If dr("SEQ") <> "" Then
                        lvi.SubItems.Add(dr("SEQ"))
                        sSEQ = dr("SEQ")
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If dr("PID") <> "" Then
                        lvi.SubItems.Add(dr("PID"))
                        pid = dr("PID")
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If dr("HN") <> "" Then
                        lvi.SubItems.Add(dr("HN"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("PRENAME")) Then
                        name_prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                    End If
                    ' A failure while decoding or joining the name puts a placeholder text in this
                    ' cell instead of ending the whole list.
                    Try
                        lvi.SubItems.Add(name_prename & "" & Decode((dr("NAME").ToString)) & Space(1) & Decode((dr("LNAME").ToString)))
                    Catch ex As Exception
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try


                    If dr("SEX") = "1" Then
                        lvi.SubItems.Add("ชาย")
                    Else
                        lvi.SubItems.Add("หญิง")
                    End If

                    If IsDBNull(dr("BIRTH")) Then
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                    Else
                        If dr("BIRTH") <> "" Then
                            Dim sDATE_BIRTH As String = ((CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4))
                            Dim Fmdate As String = Date.ParseExact(sDATE_BIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                            ' The birth date is formatted as dd/MM/yyyy and must pass CheckDate
                            ' before an age is computed; otherwise the age cell is left blank.
                            If CheckDate(Fmdate) = True Then
                                Dim sDate_1 As Date = Date.ParseExact(sDATE_BIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                Dim year As Integer = 0
                                Dim month As Integer = 0
                                Dim day As Integer = 0
                                Dim show_date As String = Nothing
                                If sDate_1 < Date.Now Then
                                    Dim elapsed As TimeSpan = Date.Now - sDate_1
                                    ' The elapsed ticks are turned into a DateTime counted from
                                    ' year 1, so subtracting 1 from year, month and day gives the
                                    ' age parts. For example, 400 days lands on 0002-02-05, which
                                    ' reads as 1 year, 1 month and 4 days.
                                    Dim at As DateTime = New DateTime(elapsed.Ticks)
                                    year = at.Year - 1
                                    month = at.Month - 1
                                    day = at.Day - 1
                                    show_date = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                                Else
                                    show_date = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If

                                ' Only the whole-year figure goes into the age column. It stays 0
                                ' when the birth date is not earlier than now.
                                lvi.SubItems.Add(year)
                            Else
                                lvi.SubItems.Add("")
                            End If
                        Else
                            lvi.SubItems.Add("ไม่มีข้อมูล")
                        End If
                    End If

                    If dr("DATE_SERV") <> "" Then
                        lvi.SubItems.Add(Date.ParseExact(((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If dr("CHIEFCOMP") <> "" Then
                        lvi.SubItems.Add(dr("CHIEFCOMP"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("PDX")) Then
                        ' vICD10TH "1" shows the Thai diagnosis description; any other value shows
                        ' the English one.
                        If vICD10TH = "1" Then
                            lvi.SubItems.Add(dr("PDX") & Space(1) & dr("DESC_THAI"))
                        Else
                            lvi.SubItems.Add(dr("PDX") & Space(1) & dr("DESC_ENG"))
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If dr("BTEMP") <> "" Then
                        lvi.SubItems.Add(dr("BTEMP"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    ' Blood pressure is shown as "SBP/DBP" only when both parts are non-empty.
                    If dr("SBP") <> "" And dr("DBP") <> "" Then
                        lvi.SubItems.Add(dr("SBP") & "/" & dr("DBP"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If dr("PR") <> "" Then
                        lvi.SubItems.Add(dr("PR"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    If dr("RR") <> "" Then
                        lvi.SubItems.Add(dr("RR"))
                    Else
                        lvi.SubItems.Add("")
                    End If

                    ' Rows with an even index (0, 2, 4, and so on) get a light stripe.
                    If lvi.Index Mod 2 = 0 Then
                        lvi.BackColor = Color.MintCream
                    End If

                    ' For each row, a second query checks m_service for the same date and SEQ
                    ' under the extra condition held in vICD10OP. When nothing matches, the row
                    ' turns orange, replacing the stripe. This adds one database round trip per
                    ' listed visit.
                    Dim sql As String = " WHERE DATE_SERV = '" & dr("DATE_SERV") & "' AND SEQ =  '" & dr("SEQ") & "' AND " & vICD10OP & " AND STATUS_AF <> '8' "
                    Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PDX", "m_service", sql)
                    If dt.Tables(0).Rows.Count = 0 Then
                        lvi.BackColor = System.Drawing.Color.Orange
                    End If
                Next
                Me.ListView1.EndUpdate()
            Catch ex As Exception
                ' The first exception stops the loop, and the message reports the PID and SEQ last
                ' read.
                MessageBox.Show(ex.Message & ":" & pid & ":" & sSEQ, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With
    End Sub


End Class
