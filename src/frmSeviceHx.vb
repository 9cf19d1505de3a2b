' Fills a patient's service-history grid when the form loads: the columns are defined first, then
' ServiceSearch queries the rows for the patient held in pPID and passes the resulting DataSet to
' DisplayData. DisplayData turns each row into a ListView item whose cells must line up with the
' thirteen columns added at load time. The results come back newest first, so the top row is the
' latest visit.
Imports System
Imports System.IO.Ports
Imports System.Data

Public Class frmSeviceHx

    ''' <summary>
    ''' Columns must exist before ServiceSearch runs, because DisplayData adds sub-items by position
    ''' and relies on this column order.
    ''' </summary>
    Private Sub frmSeviceHx_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("SEQ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("เวลา", 60, HorizontalAlignment.Center)
            .Columns.Add("อาการสำคัญ", 250, HorizontalAlignment.Left)
            .Columns.Add("การวินิจฉัย", 250, HorizontalAlignment.Left)
            .Columns.Add("อุณหภูมิ", 60, HorizontalAlignment.Center)
            .Columns.Add("ความดัน", 80, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 60, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 60, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 60, HorizontalAlignment.Center)
            .Columns.Add("เส้นศีรษะ", 60, HorizontalAlignment.Center)
            .Columns.Add("ผลการรักษา", 100, HorizontalAlignment.Center)
            ' Width 0 hides the column while keeping each row's ROWID value in the last sub-item.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ServiceSearch()
    End Sub

    Private Sub ServiceSearch()
        Dim ds As DataSet
        ' Prefixing "" turns a Nothing pPID into an empty string before escaping. Rows with
        ' STATUS_AF '8' are left out, and the ORDER BY sorts by date and then time, both
        ' descending.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_service LEFT JOIN l_icd10 ON(PDX = CODE) ", "WHERE PID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString("" & pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,TIME_SERV DESC")
        ' An empty result clears the grid so rows from an earlier search do not stay on screen.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dataArray As String() = Nothing
        Dim dr As DataRow
        Dim i As Integer
        Dim tmp As String = ""
        Dim lv As ListViewItem

        Try

            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            ' Every branch below adds exactly one sub-item, giving twelve per row after the SEQ
            ' text. Leaving out any Else branch would shift every later cell into the wrong
            ' column.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                If dr("SEQ") <> "" Then
                    lv = ListView1.Items.Add(dr("SEQ"))
                Else
                    lv = ListView1.Items.Add("")
                End If


                If dr("DATE_SERV") <> "" Then
                    ' The first four digits are the year, and 543 is added to them before the
                    ' remaining MMdd is appended. For example, 2000 becomes 2543. The result is
                    ' parsed as yyyyMMdd under the current culture and shown as day, short month
                    ' and year.
                    lv.SubItems.Add(Date.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lv.SubItems.Add("")
                End If

                If dr("TIME_SERV") <> "" Then
                    ' TIME_SERV must be exactly six digits in HHmmss form. Otherwise ParseExact
                    ' throws, and the Catch below ends the loop.
                    lv.SubItems.Add(Date.ParseExact(CStr(dr("TIME_SERV")), "HHmmss", Globalization.CultureInfo.CurrentCulture).ToString("HH:mm"))
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("CHIEFCOMP")) Then
                    lv.SubItems.Add(dr("CHIEFCOMP"))
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("PDX")) Then
                    ' When vICD10TH is "1", the Thai description from the joined l_icd10 row
                    ' follows the code. Any other value shows the English description instead.
                    If vICD10TH = "1" Then
                        lv.SubItems.Add(dr("PDX") & " " & dr("DESC_THAI"))
                    Else
                        lv.SubItems.Add(dr("PDX") & " " & dr("DESC_ENG"))
                    End If
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("BTEMP")) Then
                    lv.SubItems.Add(dr("BTEMP"))
                Else
                    lv.SubItems.Add("")
                End If

                ' A pressure is shown only when both SBP and DBP are present, as
                ' systolic/diastolic. If either one is missing, the cell is blank.
                If Not IsDBNull(dr("SBP")) And Not IsDBNull(dr("DBP")) Then
                    lv.SubItems.Add(dr("SBP") & "/" & dr("DBP"))
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("WEIGHT")) Then
                    lv.SubItems.Add(dr("WEIGHT"))
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("HEIGHT")) Then
                    lv.SubItems.Add(dr("HEIGHT"))
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("WAIST_CM")) Then
                    lv.SubItems.Add(dr("WAIST_CM"))
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("HEADCIRCUM")) Then
                    lv.SubItems.Add(dr("HEADCIRCUM"))
                Else
                    lv.SubItems.Add("")
                End If


                ' TYPEOUT codes 1 to 8 each map to a fixed label. Any other non-null value shows
                ' the fallback label, so the column is never left empty for a present code.
                If Not IsDBNull(dr("TYPEOUT")) Then
                    If dr("TYPEOUT") = "1" Then
                        lv.SubItems.Add("จำหน่ายกลับบ้าน")
                    ElseIf dr("TYPEOUT") = "2" Then
                        lv.SubItems.Add("เป็นผู้ป่วยใน")
                    ElseIf dr("TYPEOUT") = "3" Then
                        lv.SubItems.Add("ส่งต่อ")
                    ElseIf dr("TYPEOUT") = "4" Then
                        lv.SubItems.Add("เสียชีวิต")
                    ElseIf dr("TYPEOUT") = "5" Then
                        lv.SubItems.Add("เสียชีวิตก่อนมาถึง")
                    ElseIf dr("TYPEOUT") = "6" Then
                        lv.SubItems.Add("เสียชีวิตตอนส่งต่อ")
                    ElseIf dr("TYPEOUT") = "7" Then
                        lv.SubItems.Add("ปฏิเสธการรักษา")
                    ElseIf dr("TYPEOUT") = "8" Then
                        lv.SubItems.Add("หนีกลับ")
                    Else
                        lv.SubItems.Add("รหัสไม่ถูกต้อง")
                    End If
                Else
                    lv.SubItems.Add("")
                End If

                If Not IsDBNull(dr("ROWID")) Then
                    lv.SubItems.Add(dr("ROWID"))
                Else
                    lv.SubItems.Add("")
                End If


                ' Rows whose index is even get the light background, giving alternating stripes.
                If lv.Index Mod 2 = 0 Then
                    lv.BackColor = Color.MintCream
                End If

                ' This runs after the stripe assignment, so a STATUS_AF of "0" overrides the
                ' stripe colour with orange.
                If dr("STATUS_AF") = "0" Then
                    lv.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' An exception stops processing at the failing row. Rows added before it stay in the
            ' list, and the message is shown under the Error002 caption.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
