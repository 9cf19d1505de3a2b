''' <summary>
''' Summarises services per month for a chosen date range. The browse button calls ShowData, which
''' builds a date filter from the two pickers and runs one grouped query through
''' Lc_Business.SELECT_TABLE. DisplayData then turns each returned month row into a formatted
''' ListView line. The columns created on load must stay in the same order as the sub-items
''' DisplayData adds.
''' </summary>
Public Class frmCSMBSdata

    ''' <summary>
    ''' Seven columns are made: month, total count, total charge, then counts of coded, sent, passed
    ''' and not-passed records, in the order DisplayData fills them.
    ''' </summary>
    Private Sub frmCSMBSdata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("เดือน", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนทั้งหมด", 150, HorizontalAlignment.Right)
            .Columns.Add("ค่าบริการทั้งหมด", 150, HorizontalAlignment.Right)
            .Columns.Add("บันทึก Code", 120, HorizontalAlignment.Right) 'ข้อมูลที่ถูกบันทัก Vercode
            .Columns.Add("ข้อมูลที่ส่ง", 120, HorizontalAlignment.Right) 'ข้อมูลที่ส่งตรวจสอบ
            .Columns.Add("ผ่าน", 120, HorizontalAlignment.Right) 'ข้อมูลส่งแล้วผ่าน
            .Columns.Add("ไม่ผ่าน", 120, HorizontalAlignment.Right) 'ข้อมูลส่งแล้วไม่ผ่าน

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ShowData()
    End Sub

    Private Sub ShowData()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim SqlSt As String = ""
        Dim SqlWh As String = ""

        Dim Sql_D As String = ""
        Dim ds As DataSet
        Dim DateS As String = ""
        Dim DateE As String = ""

        DateS = DateTimePicker1.Value.ToString("yyyyMMdd")
        DateE = DateTimePicker2.Value.ToString("yyyyMMdd")

        ' The picker's year is taken to be 543 above the year stored in DATE_SERV, so 25670315
        ' becomes 20240315, and the month and day are kept as they are.
        DateS = CDbl(DateS.ToString.Substring(0, 4)) - 543 & DateS.ToString.Substring(4, 4)
        DateE = CDbl(DateE.ToString.Substring(0, 4)) - 543 & DateE.ToString.Substring(4, 4)


        ' DATE_SERV is compared as text, which gives date order because yyyyMMdd strings sort that
        ' way, and both ends of the range are inclusive.
        Sql_D = " AND (A.DATE_SERV >= '" & DateS & "' AND A.DATE_SERV <= '" & DateE & "') "


        ' Returns one row per year-month of DATE_SERV, and C_YEAR adds 543 back for display. Sent
        ' counts rows with an invoice number, passed counts those whose STATION starts with A, and
        ' not passed those starting with C. The LEFT JOINs keep services that have no invoice or
        ' code. Only services whose INSTYPE starts with 1, whose price is above zero and whose
        ' STATUS_AF is not 8 are counted.
        ds = Lc_Business.SELECT_TABLE(" MONTH_NAME,SUBSTR(DATE_SERV,1,4)+543 AS C_YEAR,COUNT(a.SEQ) AS AMOUNT,   SUM(PRICE-PAYPRICE) AS S_PRICE,  COUNT(CASE WHEN IFNULL(VERCODE,'') <> '' THEN VERCODE END) AS S_CODE, COUNT(CASE WHEN IFNULL(INVNO,'') <> '' THEN INVNO END) AS S_SEND, COUNT(CASE WHEN IFNULL(INVNO,'') <> '' AND STATION LIKE 'A%' THEN INVNO END) AS S_PASS, COUNT(CASE WHEN IFNULL(INVNO,'') <> '' AND STATION LIKE 'C%' THEN INVNO END) AS NO_PASS", _
                                      "m_service a JOIN l_month mo ON(SUBSTR(DATE_SERV,5,2) = mo.MONTH_ID) JOIN m_person pe ON(a.PID = pe.PID) LEFT JOIN m_chi_rep_a b ON(a.SEQ = b.INVNO) LEFT JOIN m_ofc_vercode of ON(a.SEQ = of.SEQ) ", _
                                      " WHERE INSTYPE LIKE '1%' AND PRICE+0 > 0 AND a.STATUS_AF <> '8' " & Sql_D & SqlWh & " GROUP BY SUBSTR(DATE_SERV,1,6)   ")
        ' An empty result clears the list so rows from an earlier search are not left on screen.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SubItems() As String = Nothing
        Dim DR As DataRow
        Dim lv As ListViewItem
        Dim FC As Integer
        Dim PreD As String = ""
        Dim PreE As String = ""
        Dim PreItem As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For FC = 0 To ds.Tables(0).Rows.Count - 1
                DR = ds.Tables(0).Rows(FC)
                lv = ListView1.Items.Add(DR("MONTH_NAME") & " " & DR("C_YEAR"))

                ' A null aggregate shows as zero. Counts get thousands separators and the charge
                ' two decimals, so 12345.5 shows as 12,345.50.
                If Not IsDBNull(DR("AMOUNT")) Then lv.SubItems.Add(CDbl(DR("AMOUNT")).ToString("#,##0")) Else lv.SubItems.Add("0")
                If Not IsDBNull(DR("S_PRICE")) Then lv.SubItems.Add(CDbl(DR("S_PRICE")).ToString("#,##0.00")) Else lv.SubItems.Add("0.00")

                If Not IsDBNull(DR("S_CODE")) Then lv.SubItems.Add(CDbl(DR("S_CODE")).ToString("#,##0")) Else lv.SubItems.Add("0")
                If Not IsDBNull(DR("S_SEND")) Then lv.SubItems.Add(CDbl(DR("S_SEND")).ToString("#,##0")) Else lv.SubItems.Add("0")
                If Not IsDBNull(DR("S_PASS")) Then lv.SubItems.Add(CDbl(DR("S_PASS")).ToString("#,##0")) Else lv.SubItems.Add("0")
                If Not IsDBNull(DR("NO_PASS")) Then lv.SubItems.Add(CDbl(DR("NO_PASS")).ToString("#,##0")) Else lv.SubItems.Add("0")

                ' Every other row is tinted by its index in the list.
                If lv.Index Mod 2 = 0 Then lv.BackColor = Color.MintCream

                If Not IsDBNull(DR("AMOUNT")) And Not IsDBNull(DR("S_SEND")) And Not IsDBNull(DR("S_PASS")) Then
                    ' Green replaces the tint when every service in the month was sent and every
                    ' sent one passed, for example 40, 40 and 40.
                    If DR("AMOUNT") = DR("S_SEND") And DR("S_SEND") = DR("S_PASS") Then lv.BackColor = Color.LightGreen
                End If
            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & ":" & PreD & ":" & PreItem, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
