' Shows vital-sign and lab history for the patient held in pPID. On load, ListView1 is filled with
' the lab codes recorded for that patient. Clicking a radio button plots up to twelve recent
' values of one body measure on Chart1. Selecting a lab code stores it in tmpCODE, lists every
' result for that code in ListView2 and plots up to twelve on Chart2. Both charts add same-day
' queue records whose date matches sDATE_SERV. Each displayed date has 543 added to its year.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Windows.Forms.DataVisualization.Charting

Public Class frmVitalSign
    ''' <summary>
    ''' Lab code of the item last handled by ListView1Action. The ListView2 query and ShowGraph2
    ''' read it, so it must be set before either runs. With no selection it keeps its previous
    ''' value.
    ''' </summary>
    Private tmpCODE As String = ""

    ''' <summary>
    ''' Only the lab list is loaded here. Chart1 stays empty until a radio button click calls
    ''' ShowGraph.
    ''' </summary>
    Private Sub frmVitalSign_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Panel1.Visible = False
        '=======================================================
        With ListView1
            ' Declare column heading.
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 500, HorizontalAlignment.Left)
        End With

        ' Define view style.
        ListView1.View = View.Details
        ListView1.GridLines = True
        '=======================================================
        With ListView2
            ' Declare column heading.
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Left)
            ' Hidden column. DisplayData3 writes the same LABRESULT into this column and the
            ' visible one after it, so both must stay in this order.
            .Columns.Add("ผลการตรวจ", 0, HorizontalAlignment.Right)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Right)
        End With

        ' Define view style.
        ListView2.View = View.Details
        ListView2.GridLines = True

        '=======================================================
        Call ShowData()
    End Sub
    Private Sub ShowGraph()
        Dim Ds, Ds2 As DataSet
        Dim seq As String = ""

        ' Each radio button picks the m_service rows that have a positive value for its measure,
        ' newest first, at most twelve. RadioButton2 and RadioButton9 use the same filter;
        ' RadioButton9 differs only in what DisplayData2 plots.
        If RadioButton1.Checked = True Then 'อุณหภูมิ
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND IFNULL(BTEMP,0) > 0 ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton2.Checked = True Then 'ดันโลหิด2 ค่า
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND (IFNULL(SBP,0) > 0 AND IFNULL(DBP,0) > 0  ) ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton3.Checked = True Then 'น้ำหนัก
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND IFNULL(WEIGHT,0) > 0 ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton4.Checked = True Then 'ส่วนสูง
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND IFNULL(HEIGHT,0) > 0 ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton5.Checked = True Then 'เส้นรอบเอว
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND IFNULL(WAIST_CM,0) > 0 ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton6.Checked = True Then 'เส้นรอบศีรษะ
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND IFNULL(HEADCIRCUM,0) > 0 ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton7.Checked = True Then 'BMI
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND (IFNULL(WEIGHT,0) > 0 AND IFNULL(HEIGHT,0) > 0  ) ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton8.Checked = True Then 'ดันโลหิด2 ค่า
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND (IFNULL(SBP2,0) > 0 AND IFNULL(DBP2,0) > 0  ) ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        ElseIf RadioButton9.Checked = True Then 'ดันโลหิด2 ค่า
            Ds = (ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_service ", " WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' AND (IFNULL(SBP,0) > 0 AND IFNULL(DBP,0) > 0  ) ORDER BY DATE_SERV DESC LIMIT 12")) 'สำหรับเอามาเฉพาะตัวแรก
        End If


        ' With no matching history, all four series are cleared, so a chart from the previous
        ' measure is not left showing.
        If Ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer = 0
            ' The SEQ values are joined into a comma list for the IN clause, e.g. rows 105, 98, 90
            ' give "105,98,90".
            For i = 0 To Ds.Tables(0).Rows.Count - 1 'ค่าแรกมีค่าน่อยสุด
                If i = 0 Then
                    seq = Ds.Tables(0).Rows(0).Item("SEQ")
                Else
                    seq = seq + "," & Ds.Tables(0).Rows(i).Item("SEQ")
                End If
            Next

            ' The UNION adds today's queue rows with STATUS '0' for the same patient, and the
            ' final ORDER BY DATE_SERV turns the newest-first pick into oldest-to-newest order for
            ' the chart.
            Ds2 = ClsBusiness.Lc_Business.SELECT_SQL("SELECT DATE_SERV,BTEMP,SBP,DBP,IFNULL(SBP2,0) SBP2,IFNULL(DBP2,0) DBP2,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM FROM m_service WHERE SEQ IN(" + seq + ") " & _
            " UNION SELECT DATE_SERV,BTEMP,SBP,DBP,IFNULL(SBP2,0) SBP2,IFNULL(DBP2,0) DBP2,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM FROM m_service_queue WHERE PID =  '" + pPID + "' AND STATUS = '0' AND DATE_SERV = '" & CDate(sDATE_SERV).AddYears(-543).ToString("yyyyMMdd") + "' " & _
            " ORDER BY DATE_SERV")
            ' The history query found rows, so this branch is normally taken; the else only clears
            ' the chart.
            If Ds2.Tables(0).Rows.Count > 0 Then
                Call DisplayData2(Ds2)
            Else
                Me.Chart1.Series("SBP").Points.Clear()
                Me.Chart1.Series("DBP").Points.Clear()
                Me.Chart1.Series("SBP2").Points.Clear()
                Me.Chart1.Series("DBP2").Points.Clear()
            End If

        Else
            Me.Chart1.Series("SBP").Points.Clear()
            Me.Chart1.Series("DBP").Points.Clear()
            Me.Chart1.Series("SBP2").Points.Clear()
            Me.Chart1.Series("DBP2").Points.Clear()

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds Chart1 from the rows ShowGraph fetched. Each point's label is the row date and its
    ''' value is a formatted string. Single-value measures all go into the "SBP" series. The
    ''' blood-pressure choices also use "DBP", and RadioButton9 fills all four series.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim fields() As String = Nothing
        Dim row As DataRow
        Dim item As ListViewItem

        Dim make As String = ""
        Dim year1 As String = ""
        Dim i As Integer
        Try

            ' Clearing first means a redraw replaces points instead of appending to the last
            ' measure shown.
            Me.Chart1.Series("SBP").Points.Clear()
            Me.Chart1.Series("DBP").Points.Clear()
            Me.Chart1.Series("SBP2").Points.Clear()
            Me.Chart1.Series("DBP2").Points.Clear()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                ' Adds 543 to the four-digit year and keeps month and day, e.g. "20240315" gives
                ' 2024 + 543 = 2567, then & "0315" gives "25670315". The + binds before &, so the
                ' sum is formed before joining.
                year1 = CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4)
                ' The shifted string is parsed and shown as day, short month and two-digit year
                ' using the current culture.
                year1 = DateTime.ParseExact(year1, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                If RadioButton1.Checked = True Then 'อุณหภูมิ
                    ' Temperature is kept to one decimal, e.g. 36.84 becomes "36.8".
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("BTEMP"), Double).ToString("##0.0")})

                ElseIf RadioButton2.Checked = True Then 'ดันโลหิด2 ค่า
                    ' CType to Integer rounds any fraction before formatting, so blood pressure
                    ' plots as whole numbers.
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("SBP"), Integer).ToString("##0")})
                    Me.Chart1.Series("DBP").Points.AddXY(year1, New Object() {CType(row.Item("DBP"), Integer).ToString("##0")})

                ElseIf RadioButton8.Checked = True Then 'ดันโลหิด2 ค่า
                    ' RadioButton8 plots the second pair of readings in the same two series the
                    ' first pair uses.
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("SBP2"), Integer).ToString("##0")})
                    Me.Chart1.Series("DBP").Points.AddXY(year1, New Object() {CType(row.Item("DBP2"), Integer).ToString("##0")})
                ElseIf RadioButton3.Checked = True Then 'น้ำหนัก
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("WEIGHT"), Integer).ToString("##0")})

                ElseIf RadioButton4.Checked = True Then 'ส่วนสูง
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("HEIGHT"), Integer).ToString("##0")})

                ElseIf RadioButton5.Checked = True Then 'เส้นรอบเอว
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("WAIST_CM"), Integer).ToString("##0")})

                ElseIf RadioButton6.Checked = True Then 'เส้นรอบศีรษะ
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("HEADCIRCUM"), Integer).ToString("##0")})

                ElseIf RadioButton7.Checked = True Then 'bmi
                    ' BMI is weight over height in metres squared, with both values first rounded
                    ' to Integer. For example, 70 kg and 175 cm give 70 / (1.75 * 1.75) = 22.857,
                    ' shown as "22.86".
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(CType(row.Item("WEIGHT"), Integer) / ((CType(row.Item("HEIGHT"), Integer) / 100) * (CType(row.Item("HEIGHT"), Integer) / 100)), Double).ToString("##0.00")})

                ElseIf RadioButton9.Checked = True Then 'ดันโลหิด2 ค่า
                    Me.Chart1.Series("SBP").Points.AddXY(year1, New Object() {CType(row.Item("SBP"), Integer).ToString("##0")})
                    Me.Chart1.Series("DBP").Points.AddXY(year1, New Object() {CType(row.Item("DBP"), Integer).ToString("##0")})

                    ' When a second reading is empty, 0 is plotted for it so the SBP2 and DBP2
                    ' series keep one point per date, aligned with SBP and DBP.
                    If row.Item("SBP2") = "" Then
                        Me.Chart1.Series("SBP2").Points.AddXY(year1, New Object() {0})
                    Else
                        Me.Chart1.Series("SBP2").Points.AddXY(year1, New Object() {CType(row.Item("SBP2"), Integer).ToString("##0")})
                    End If
                    If row.Item("DBP2") = "" Then
                        Me.Chart1.Series("DBP2").Points.AddXY(year1, New Object() {0})
                    Else
                        Me.Chart1.Series("DBP2").Points.AddXY(year1, New Object() {CType(row.Item("DBP2"), Integer).ToString("##0")})
                    End If

                End If

            Next
        Catch ex As Exception
            ' A row that fails conversion ends the loop. Points added before it stay on the chart
            ' and the message is shown.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each measure button redraws Chart1 for its own measure. Only RadioButton9 shows Panel1;
    ''' every other button hides it.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton4_Click(sender As Object, e As EventArgs) Handles RadioButton4.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton5_Click(sender As Object, e As EventArgs) Handles RadioButton5.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton6_Click(sender As Object, e As EventArgs) Handles RadioButton6.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton7_Click(sender As Object, e As EventArgs) Handles RadioButton7.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton8_Click(sender As Object, e As EventArgs) Handles RadioButton8.Click
        Panel1.Visible = False
        Call ShowGraph()
    End Sub

    Private Sub RadioButton9_Click(sender As Object, e As EventArgs) Handles RadioButton9.Click
        ' Panel1 becomes visible only for the view that plots both pairs of blood-pressure
        ' readings.
        Panel1.Visible = True
        Call ShowGraph()
    End Sub

    '========================================================
    Private Sub ShowData()
        Dim Ds As DataSet

        ' Lists each lab code once for the patient, with its description from l_labprice, by
        ' grouping on A.LAB_CODE.
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.LAB_CODE,LAB_DESC", " m_lab A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE) ", "WHERE PID = '" + pPID + "' AND STATUS_AF <> '8' GROUP BY A.LAB_CODE ORDER BY A.LAB_CODE")

        If Ds.Tables(0).Rows.Count > 0 Then
            DisplayData(Ds)
        Else
            ' With no lab records, the list is emptied so no codes remain from an earlier fill.
            ListView1.Items.Clear()
        End If
    End Sub


    ''' <summary>
    ''' Fills ListView1 with one row per lab code, putting the code in the hidden first column and
    ''' the description in the second.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim fields() As String = Nothing
        Dim row As DataRow
        Dim item As ListViewItem

        Dim make As String = ""
        Dim i As Integer
        Try
            ListView1.Items.Clear()
            ' BeginUpdate and EndUpdate batch the adds so the list repaints once instead of once
            ' per row.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                '--------------------------------------------
                If row.Item("LAB_CODE") <> "" Then
                    item = ListView1.Items.Add(row.Item("LAB_CODE"))
                Else
                    item = ListView1.Items.Add("")
                End If

                If Not IsDBNull(row.Item("LAB_DESC")) Then
                    item.SubItems.Add(row.Item("LAB_DESC"))
                Else
                    item.SubItems.Add("")
                End If

                '--------------------------------------------
                If (item.Index Mod 2) = 0 Then
                    ' Items with an even index are tinted, giving alternate row shading starting
                    ' with the first row.
                    item.BackColor = Color.MintCream
                End If

            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '========================================================

    Private Sub ListView1Action()

        ' When several items are selected, the loop leaves tmpCODE holding the code of the last
        ' one.
        For i As Integer = 0 To (ListView1.SelectedItems.Count - 1)

            Dim itm As ListViewItem = ListView1.SelectedItems(i)
            tmpCODE = itm.SubItems(0).Text

        Next


        Dim Ds As DataSet

        ' Fetches every non-'8' record of the chosen lab for the patient, newest first, for the
        ' ListView2 table. ShowGraph2 then runs its own query capped at twelve for the chart.
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE LAB_CODE = '" + tmpCODE + "' AND PID = '" + pPID + "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")

        If Ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(Ds)
        Else
            ListView2.Items.Clear()
        End If
        ' Chart2 is refreshed after the table, using the same tmpCODE.
        Call ShowGraph2()
    End Sub

    ''' <summary>
    ''' Both Click and ItemSelectionChanged call ListView1Action. ItemSelectionChanged also fires
    ''' when the old item is deselected, so one click may run these queries more than once.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per lab result: code, date, the result twice (hidden and
    ''' visible) and the unit.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim fields() As String = Nothing
        ' The wait cursor is set here and not restored in this method.
        Cursor.Current = Cursors.WaitCursor
        Dim row As DataRow
        Dim item As ListViewItem
        Dim make As String = ""
        Dim i As Integer
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                '-------------------------------------------------------------
                Dim dx As String = ""
                If Not IsDBNull(row.Item("LAB_CODE")) Then
                    item = ListView2.Items.Add(row.Item("LAB_CODE"))
                Else
                    item = ListView2.Items.Add("-")
                End If

                If Not IsDBNull(row.Item("DATE_SERV")) Then
                    ' Uses the same 543-year shift as the charts but shows a four-digit year, e.g.
                    ' "20240315" becomes "25670315" before parsing.
                    item.SubItems.Add(DateTime.ParseExact(CDbl(row.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & row.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("LABRESULT")) Then
                    item.SubItems.Add(row.Item("LABRESULT"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("LABRESULT")) Then
                    item.SubItems.Add(row.Item("LABRESULT"))
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row.Item("LAB_CODE")) Then
                    ' Looks up the unit separately for every row, so each row costs one more call
                    ' to Lc_Business.
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(row.Item("LAB_CODE")))
                Else
                    item.SubItems.Add("")
                End If

                '-------------------------------------------------------------
                If (item.Index Mod 2) = 0 Then
                    ' Even-index rows are tinted Ivory, matching the alternate shading in
                    ' ListView1 with a different color.
                    item.BackColor = Color.Ivory
                End If
                '-------------------------------------------------------------

            Next


            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Fetches up to twelve recent SEQ values for tmpCODE and builds the same comma list as
    ''' ShowGraph. It then unions those m_lab rows with today's queue lab rows (n_labfu_q joined to
    ''' m_service_queue with STATUS '0') in date order and passes them to DisplayData4.
    ''' </summary>
    Private Sub ShowGraph2()
        Dim Ds, Ds2 As DataSet
        Dim seq As String = ""

        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", " m_lab ", " WHERE LAB_CODE = '" + tmpCODE + "' AND PID = '" + pPID + "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC LIMIT 12")
        If Ds.Tables(0).Rows.Count > 0 Then


            Dim i As Integer = 0


            For i = 0 To Ds.Tables(0).Rows.Count - 1
                If i = 0 Then
                    seq = Ds.Tables(0).Rows(0).Item("SEQ")
                Else
                    seq = seq + "," & Ds.Tables(0).Rows(i).Item("SEQ")
                End If
            Next

            Ds2 = ClsBusiness.Lc_Business.SELECT_SQL("SELECT LABRESULT,DATE_SERV FROM m_lab " & _
            " WHERE SEQ IN(" + seq + ") AND LAB_CODE = '" + tmpCODE + "' AND PID = '" + pPID + "' UNION SELECT LABRESULT,A.DATE_SERV FROM n_labfu_q A JOIN m_service_queue B ON(A.SEQ = B.SEQ)  " & _
            "WHERE A.DATE_SERV = '" & CDate(sDATE_SERV).AddYears(-543).ToString("yyyyMMdd") + "' AND LAB_CODE = '" + tmpCODE + "' AND A.PID = '" + pPID + "' AND B.STATUS = '0' ORDER BY DATE_SERV ")
            ' When the second query returns nothing, Chart2 is left as it was; it is cleared only
            ' in the else below or inside DisplayData4.
            If Ds2.Tables(0).Rows.Count > 0 Then
                DisplayData4(Ds2) 'Chart2
            End If
        Else
            Me.Chart2.Series("SBP").Points.Clear()
            Me.Chart2.Series("DBP").Points.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Plots lab results on Chart2 using only its "SBP" series, one point per row, labelled with
    ''' the shifted short date.
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)
        Dim fields() As String = Nothing
        Dim row As DataRow
        Dim make As String = ""
        Dim year As String = ""
        Dim i As Integer
        Try

            Me.Chart2.Series("SBP").Points.Clear()
            Me.Chart2.Series("DBP").Points.Clear()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                year = CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4)
                year = DateTime.ParseExact(year, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                ' LABRESULT must convert to Double. For example, "5.6" plots as "5.60". A
                ' non-numeric result raises an error that the Catch reports, keeping earlier
                ' points.
                Me.Chart2.Series("SBP").Points.AddXY(year, New Object() {CType(row.Item("LABRESULT"), Double).ToString("##0.00")})


            Next
        Catch ex As Exception
            ' The failing row and any rows after it are not plotted.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
