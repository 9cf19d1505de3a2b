' Builds a nutrition-surveillance report screen for one age band, which is chosen from rNlevel
' when the form loads. Loading fills the village picker, sets up the summary and name-list grids
' and the result filter, then calls ShowUpdate to read the last processing run from l_reports. It
' shows data right away only if that run left a start date. Processing reruns UPDATE_REMARK and
' NUTRI, shows the view picked by the radio buttons, and then calls ShowUpdate again so the title
' and dates match the new run.
Imports ClsBusiness

Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents optType2 As System.Windows.Forms.RadioButton
    Friend WithEvents optType1 As System.Windows.Forms.RadioButton
    Friend WithEvents optType3 As System.Windows.Forms.RadioButton
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cmdShow2 As System.Windows.Forms.Button
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents cboVillage As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents cboShow As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPrintReport3 As System.Windows.Forms.Button
    ''' <summary>
    ''' Lower and upper age bounds in years, kept as text; they are set only in Load and stay
    ''' Nothing if rNlevel is outside "1" to "5".
    ''' </summary>
    Dim tmpAge1 As String
    Dim tmpAge2 As String
    ''' <summary>
    ''' Formatted time of the last processing run, written by ShowUpdate when D_UPDATE is not empty.
    ''' </summary>
    Dim tmpUpdate As String
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label

    Private Sub frmRptNLEVEL_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cmdPrintReport3.Enabled = False

        Label4.Text = ""
        Label5.Text = ""

        ' Each level sets the window title and the age range together. For example, rNlevel "4"
        ' gives ages 6 to 12.
        If rNlevel = "1" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 0 - 2 ปี"
            tmpAge1 = "0"
            tmpAge2 = "2"
        ElseIf rNlevel = "2" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 3 - 5 ปี"
            tmpAge1 = "3"
            tmpAge2 = "5"
        ElseIf rNlevel = "3" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 0 - 5 ปี"
            tmpAge1 = "0"
            tmpAge2 = "5"
        ElseIf rNlevel = "4" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 6 - 12 ปี"
            tmpAge1 = "6"
            tmpAge2 = "12"
        ElseIf rNlevel = "5" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 6 - 14 ปี"
            tmpAge1 = "6"
            tmpAge2 = "14"

        End If

        ' Numbered villages (code not '00') are keyed by tambol id plus village code. Rows with
        ' code '00' are keyed by tambol id plus VILLANAME, so those entries stay distinct. In
        ' MySQL, VILLANAME+0 sorts that field as a number rather than as text. If no rows come
        ' back, the combo is left unbound.
        Dim ds As DataSet = Lc_Business.SELECT_SQL("(SELECT CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE <> '00') UNION (SELECT CONCAT(A.TAMBOL_ID,VILLANAME) AS TV,CONCAT(VILLANAME,' ',TAMBOL_NAME) AS VILLNAME,A.TAMBOL_ID,VILLAGE,VILLANAME FROM l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID) WHERE VILLAGE = '00') ORDER BY TAMBOL_ID,VILLAGE,VILLANAME+0")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0

            End With
        End If

            ' ---------- ListVies1 ประมวลพื้นที่  ----------
        With ListView1
            ' The zero-width TAMBON and VILLAGE columns hold key values for each row without
            ' showing them to the user.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% น้อยกว่าเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างน้อย", 100, HorizontalAlignment.Right)
            .Columns.Add("% ตามเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างมาก", 100, HorizontalAlignment.Right)
            .Columns.Add("% มากกว่าเกณฑ์", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = System.Windows.Forms.View.Details
        ListView1.GridLines = True

        ' ---------- ListVies2 ใบรายชื่อ  ----------
        With ListView2
            ' The zero-width ROWID and DATE_SERV columns keep raw keys and dates beside the
            ' visible, formatted columns.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุเดือน", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)

            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("รอบศีรษะ", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับโภชนาการ", 100, HorizontalAlignment.Center)

            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = System.Windows.Forms.View.Details
        ListView2.GridLines = True

        With cboShow
            ' The inline numbers are the SelectedIndex each filter option gets, so the order of
            ' these Add calls fixes those positions.
            .Items.Add("ดำเนินการทั้งหมด") '            0
            .Items.Add("น้อยกว่าเกณฑ์") '               1
            .Items.Add("ค่อนข้างน้อย") '               2
            .Items.Add("ตามเกณฑ์") '                   3
            .Items.Add("ค่อนข้างมาก") '                4
            .Items.Add("มากกว่าเกณฑ์") '               5
            .Items.Add("ยังไม่ดำเนินการ") '            6
        End With
        cboShow.SelectedIndex = 0

        ' ShowUpdate must run before the check below, because it is the only place Label4 gets a
        ' date.
        ShowUpdate()

        ' Label4 stays empty unless a processed run with a D_UPDATE exists, so a first visit with
        ' no results skips the initial ShowData.
        If Label4.Text <> "" Then
            ShowData()
        End If


    End Sub

    Private Sub ShowUpdate()
        ' The title is set again from its base text, so the run-time suffix added below replaces
        ' the old one instead of being appended again on each reprocess.
        If rNlevel = "1" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 0 - 2 ปี"

        ElseIf rNlevel = "2" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 3 - 5 ปี"

        ElseIf rNlevel = "3" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 0 - 5 ปี"

        ElseIf rNlevel = "4" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 6 - 12 ปี"

        ElseIf rNlevel = "5" Then
            Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในเด็ก 6 - 14 ปี"

        End If

        ' IFNULL turns NULL columns into empty strings, so the checks below compare text instead
        ' of DBNull. If no row 13 exists, the title and labels are left as they were.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '13' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' D_UPDATE is read as text in yyyyMMddHHmmss form and must be at least 14 characters
            ' long, or Substring throws.
            If ds.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                Dim tmpDate1 As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ' The year part is added to 543 as a number, and the other ten characters are
                ' joined back on before parsing with the current culture. For example,
                ' "20240115093000" becomes "25670115093000".
                Me.Text = Me.Text + " (ประมวลผลครั้งล่าสุดเมือ " & DateTime.ParseExact(((tmpDate1.ToString.Substring(0, 4) + 543) & tmpDate1.ToString.Substring(4, 10)), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                tmpUpdate = DateTime.ParseExact(((tmpDate1.ToString.Substring(0, 4) + 543) & tmpDate1.ToString.Substring(4, 10)), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                ' DATE_START and DATE_END use the same year shift but only eight characters
                ' (yyyyMMdd). A shorter non-empty value makes Substring throw.
                Label4.Text = DateTime.ParseExact(((ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                Label5.Text = DateTime.ParseExact(((ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                ' The date is formatted to a dd/MM/yyyy string, and Value converts that string
                ' back into a Date under the current culture.
                DateTimePicker1.Value = DateTime.ParseExact(((ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                DateTimePicker2.Value = DateTime.ParseExact(((ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4)), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                Me.Text = Me.Text + " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' Both processing steps finish before any view is drawn, so the chosen view reads freshly
        ' computed results.
        UPDATE_REMARK()
        NUTRI()
        ' optType1 shows ShowData and optType2 shows ShowData_2. Any other state, including
        ' optType3 or no option checked, falls through to ShowData_3.
        If optType1.Checked = True Then
            ShowData()
        ElseIf optType2.Checked = True Then
            ShowData_2()
        Else
            ShowData_3()
        End If
        ' ShowUpdate runs last so the title, date labels and pickers match the run that just
        ' finished.
        ShowUpdate()

        Cursor.Current = Cursors.[Default]
    End Sub

End Class
