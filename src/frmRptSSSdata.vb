' Builds a monthly report of service records for one hospital code within a date range, showing
' totals, amounts sent, passed and not passed. On load, the form sets up the list columns and
' fills the station combo. Choosing a station fills the hospital code and name. The browse button
' runs ShowData, which queries per-month counts and hands the rows to DisplayData for rendering.
Imports System.Data
Imports ClsBusiness
Public Class frmRptSSSdata

    Private Sub frmRptSSSdata_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The six columns line up, in order, with the six values DisplayData adds for each row:
        ' the label followed by five subitems.
        With ListView1
            .Columns.Add("เดือน", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนทั้งหมด", 150, HorizontalAlignment.Right)
            .Columns.Add("ค่าบริการทั้งหมด", 150, HorizontalAlignment.Right)
            .Columns.Add("ข้อมูลที่ส่ง", 120, HorizontalAlignment.Right)
            .Columns.Add("ผ่าน", 120, HorizontalAlignment.Right)
            .Columns.Add("ไม่ผ่าน", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        ' STATION+0 makes the database sort numerically, so station 10 comes after station 9
        ' instead of after station 1.
        Dim DsSTA As DataSet = LC_Business.SELECT_DATA(" l_sso_station", " ORDER BY STATION+0 ")
        If DsSTA.Tables(0).Rows.Count > 0 Then
            With cboStation
                .DataSource = DsSTA.Tables(0)
                .DisplayMember = "STATION"
                .ValueMember = "STATION"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' hospital code stays unchanged until the user picks a station.
                .SelectedIndex = 0
            End With
        Else
            ' With no stations the combo stays unbound, but the list columns are already in place.
            Exit Sub
        End If

    End Sub


    Private Sub cmdBrowse_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowse.Click
        ShowData()
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        Dim date1_string As String
        Dim date2_string As String
        Dim Sub_wh As String
        Dim Sub_wh2 As String
        Dim Sub_wh3 As String

        Cursor.Current = Cursors.WaitCursor
        Sub_wh = ""
        Sub_wh2 = ""
        Sub_wh3 = ""
        date1_string = ""
        date2_string = ""
        ' Both bounds are eight-digit yyyyMMdd strings, which compare correctly as text against
        ' DATE_SERV.
        date1_string = DateTimePicker1.Value.ToString("yyyyMMdd")

        date2_string = DateTimePicker2.Value.ToString("yyyyMMdd")


        '-- เปลี่ยนจาก พ.ศ. เป็น ค.ศ. เพื่อเทียบใน database
        date1_string = (date1_string.ToString.Substring(0, 4) - 543) & date1_string.ToString.Substring(4, 4)
        ' The picker year is taken as Buddhist era and 543 is subtracted, so "25670115" becomes
        ' "2024" & "0115" = "20240115".
        date2_string = (date2_string.ToString.Substring(0, 4) - 543) & date2_string.ToString.Substring(4, 4)

        ' Both bounds are inclusive, so a range of "20240101" to "20240131" keeps both the first
        ' and the last day.
        Sub_wh = " AND (A.DATE_SERV >= '" & date1_string & "' AND A.DATE_SERV <= '" & date2_string & "') "
        ' Backslashes and single quotes in the typed code are doubled before it is placed inside
        ' the quoted literal.
        Sub_wh2 = " AND MAIN = '" & Replace(Replace(txtHospCode.Text, "\", "\\"), "'", "''") & "' "

        ' Rows are grouped by the yyyyMM prefix of DATE_SERV, and C_YEAR adds 543 back to show a
        ' Buddhist year. The left join makes INVNO empty when there is no matching report row.
        ' Sent counts rows with an INVNO, and passed and not passed split those rows by a STATION
        ' prefix of A or C.
        ds = LC_Business.SELECT_TABLE(" MONTH_NAME," &
                                      "SUBSTR(DATE_SERV,1,4)+543 AS C_YEAR," &
                                      "COUNT(a.SEQ) AS AMOUNT,   " &
                                      "SUM(PRICE) AS S_PRICE,  " &
                                      "COUNT(CASE WHEN IFNULL(INVNO,'') <> '' THEN INVNO END) AS S_SEND, " &
                                      "COUNT(CASE WHEN IFNULL(INVNO,'') <> '' AND STATION LIKE 'A%' THEN INVNO END) AS S_PASS, " &
                                      "COUNT(CASE WHEN IFNULL(INVNO,'') <> '' AND STATION LIKE 'C%' THEN INVNO END) AS NO_PASS",
                                      "m_service a JOIN l_month mo ON(SUBSTR(DATE_SERV,5,2) = mo.MONTH_ID) " &
                                            "JOIN m_person pe ON(a.PID = pe.PID) " &
                                            "LEFT JOIN m_chi_rep_a b ON(a.SEQ = b.INVNO)",
                                      " WHERE INSTYPE = '4200' AND PRICE+0 > 0 AND a.STATUS_AF <> '8' " & Sub_wh & Sub_wh2 & " GROUP BY SUBSTR(DATE_SERV,1,6)   ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ' An empty result clears the list so that the previous query's rows do not remain on
            ' screen.
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim SubItm() As String = Nothing
        Dim itm As ListViewItem
        Dim nub As Integer
        Dim namePATH As String
        Dim SQL As String
        Dim SeqNo As String = ""

        namePATH = ""
        SQL = ""

        nub = 0


        Try

            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The row label is the month name plus the Buddhist-era year, for example a month
                ' name followed by 2567.
                itm = Me.ListView1.Items.Add(dr("MONTH_NAME") & " " & dr("C_YEAR"))


                ' A null aggregate is shown as zero so that every row keeps six cells.
                If Not IsDBNull(dr("AMOUNT")) Then
                    itm.SubItems.Add(CDbl(dr("AMOUNT")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")

                End If

                If Not IsDBNull(dr("S_PRICE")) Then
                    itm.SubItems.Add(CDbl(dr("S_PRICE")).ToString("#,##0.00"))
                Else
                    itm.SubItems.Add("0.00")
                End If


                If Not IsDBNull(dr("S_SEND")) Then
                    itm.SubItems.Add(CDbl(dr("S_SEND")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                If Not IsDBNull(dr("S_PASS")) Then
                    itm.SubItems.Add(CDbl(dr("S_PASS")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                If Not IsDBNull(dr("NO_PASS")) Then
                    itm.SubItems.Add(CDbl(dr("NO_PASS")).ToString("#,##0"))
                Else
                    itm.SubItems.Add("0")
                End If

                ' Even-indexed rows get a light shade to make the rows easier to tell apart.
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If

                ' Green replaces the shading when every record was sent and passed, for example
                ' AMOUNT 10, S_SEND 10 and S_PASS 10.
                If Not IsDBNull(dr("AMOUNT")) And Not IsDBNull(dr("S_SEND")) And Not IsDBNull(dr("S_PASS")) Then
                    If dr("AMOUNT") = dr("S_SEND") And dr("S_SEND") = dr("S_PASS") Then
                        itm.BackColor = Color.LightGreen
                    End If
                End If

            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & ":" & namePATH & ":" & SQL, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs)


    End Sub

    Private Sub cboHospcode_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs)
        ShowData()
    End Sub

    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs)
        ShowData()
    End Sub

    Private Sub cboStation_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboStation.SelectionChangeCommitted
        ' The selected station is looked up again to read its HMAIN value.
        Dim DsSTA As DataSet = LC_Business.SELECT_DATA(" l_sso_station", " WHERE STATION = '" & Replace(Replace(CStr(cboStation.SelectedValue), "\", "\\"), "'", "''") & "' ORDER BY STATION+0 ")
        If DsSTA.Tables(0).Rows.Count > 0 Then
            txtHospCode.Text = DsSTA.Tables(0).Rows(0)("HMAIN")
            ' The hospital name is resolved from the newly filled code, and ShowData later uses
            ' that same code as its MAIN filter.
            lblHospName.Text = LC_Business.SELECT_NAME_HOSPITAL(txtHospCode.Text)
        Else
            Exit Sub
        End If

    End Sub
End Class
