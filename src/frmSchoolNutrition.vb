' Builds a form that reports nutrition monitoring results for schools, showing a summary grid and
' a per-person grid. On load it prepares both grids and fills the school list. It then reads the
' stored processing period from the l_reports row with ROWID 13, and shows the earlier results
' only if that period exists. The process button runs UPDATE_REMARK and NUTRI, redraws one of
' three views chosen by the radio buttons, and then refreshes the title and period labels through
' ShowUpdate.
Imports ClsBusiness.Lc_Business
Imports System.Globalization
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging

Partial Public Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring the controls WithEvents lets the Handles clauses below bind their event handlers.
    ''' </summary>
    Friend WithEvents Chart2 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cboShow As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents cmdShow2 As System.Windows.Forms.Button
    Friend WithEvents cmdPrintReport2 As System.Windows.Forms.Button
    Friend WithEvents cboClass As System.Windows.Forms.ComboBox
    Friend WithEvents chkVill As System.Windows.Forms.CheckBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents optType3 As System.Windows.Forms.RadioButton
    Friend WithEvents optType2 As System.Windows.Forms.RadioButton
    Friend WithEvents optType1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cboSchool As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdPrintReport3 As System.Windows.Forms.Button
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Holds the same formatted last-processed timestamp that ShowUpdate appends to the window
    ''' title; it stays Nothing until a processed row is found.
    ''' </summary>
    Dim tmpUpdate As String

    Private Sub frmSchoolNutrition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The print buttons start disabled, since nothing is displayed yet.
        Me.cmdPrintReport1.Enabled = False
        Me.cmdPrintReport2.Enabled = False
        Me.cmdPrintReport3.Enabled = False

        ' ShowUpdate refills these labels only when a processed date exists, so the load code
        ' below uses an empty Label4 to mean no processing has run.
        Me.Label4.Text = ""
        Me.Label5.Text = ""

        Me.cboSchool.Enabled = False

        With Me.ListView1
            ' A width of 0 hides a column while its values stay in each row, here the school key.
            .Columns.Add("สถานศึกษา", 0, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)

            .Columns.Add("% น้อยกว่าเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างน้อย", 100, HorizontalAlignment.Right)
            .Columns.Add("% ตามเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างมาก", 100, HorizontalAlignment.Right)
            .Columns.Add("% มากกว่าเกณฑ์", 100, HorizontalAlignment.Right)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        With Me.ListView2
            ' ROWID and DATE_SERV get zero width so each row still carries these values without
            ' showing them.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)

            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุเดือน", 80, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("รอบศีรษะ", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับโภชนาการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)

        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        ' The GROUP BY on HID and SCHOOL_TYPE gives one entry per school, and the combo's value is
        ' SCHOOL_TYPE followed by HID joined into one string.
        Dim tSet As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.SCHOOL_TYPE,A.HID) SCHOOL,SCHOOL_NAME", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE)", " GROUP BY A.HID,A.SCHOOL_TYPE ORDER BY SCHOOL_NAME")
        ' If no schools are returned the combo stays unbound, and selecting index 0 is skipped so
        ' an empty list raises no error.
        If tSet.Tables(0).Rows.Count > 0 Then
            With Me.cboSchool
                .DataSource = tSet.Tables(0)
                .DisplayMember = "SCHOOL_NAME"
                .ValueMember = "SCHOOL"
                .SelectedIndex = 0
            End With
        End If

        ' ShowUpdate must run before the check below, because it is what fills Label4.
        ShowUpdate()

        If Me.Label4.Text <> "" Then
            ShowData()
        End If

        ' Six filter entries are added in a fixed order, so each index matches one nutrition
        ' level, with index 0 standing for all levels.
        Me.cboShow.Items.Add("ทั้งหมด")
        Me.cboShow.Items.Add("น้อยกว่าเกณฑ์")
        Me.cboShow.Items.Add("ค่อนข้างน้อย")
        Me.cboShow.Items.Add("ตามเกณฑ์")
        Me.cboShow.Items.Add("ค่อนข้างมาก")
        Me.cboShow.Items.Add("มากกว่าเกณฑ์")

    End Sub

    'แสดงถึงวันที่เป็นปัจจุบัน
    Private Sub ShowUpdate()

        ' Resetting the title on every call keeps repeated calls, such as one after each process
        ' run, from stacking suffixes.
        Me.Text = "รายงานการเฝ้าระวังภาวะโภชนาการในสถานศึกษา"

        ' Each date column is replaced by an empty string when NULL, so the check below compares
        ' against an empty string instead of DBNull.
        Dim tSet As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(D_UPDATE,'') AS D_UPDATE,IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') DATE_END", "l_reports", " WHERE ROWID = '13' ")
        If tSet.Tables(0).Rows.Count > 0 Then
            If tSet.Tables(0).Rows(0)("D_UPDATE") <> "" Then
                'วันที่ประมวลผลล่าสุด
                Dim tD_UPDATE As String = tSet.Tables(0).Rows(0)("D_UPDATE")
                ' D_UPDATE is read as 14 characters, with a 4-digit year followed by MMddHHmmss,
                ' and 543 is added to the year to give the Thai Buddhist-era year before parsing
                ' with the current culture.
                Me.Text &= " (ประมวลผลครั้งล่าสุดเมือ " & Date.ParseExact((CDbl(tD_UPDATE.ToString.Substring(0, 4)) + 543) & tD_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & ")"
                Me.tmpUpdate = Date.ParseExact((CDbl(tD_UPDATE.ToString.Substring(0, 4)) + 543) & tD_UPDATE.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")

                'แสดงช่วงของวันที่
                Me.Label4.Text = Date.ParseExact((CDbl(tSet.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543) & tSet.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                ' The start and end dates use the same 543 year shift, but on 8 characters in
                ' yyyyMMdd form, and so carry no time part.
                Me.Label5.Text = Date.ParseExact((CDbl(tSet.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543) & tSet.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                'ให้ค่าวันที่ใน dateTimePicker
                Me.DateTimePicker1.Value = Date.ParseExact((CDbl(tSet.Tables(0).Rows(0)("DATE_START").ToString.Substring(0, 4)) + 543) & tSet.Tables(0).Rows(0)("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' The pickers are assigned a dd/MM/yyyy string, which Visual Basic converts back
                ' to a Date under the current culture.
                Me.DateTimePicker2.Value = Date.ParseExact((CDbl(tSet.Tables(0).Rows(0)("DATE_END").ToString.Substring(0, 4)) + 543) & tSet.Tables(0).Rows(0)("DATE_END").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

            Else
                ' This branch runs when the row exists but has never been processed, so the labels
                ' stay empty. When the row is missing altogether, nothing is appended.
                Me.Text &= " (ยังไม่มีการประมวลผลข้อมูล)"
            End If
        End If
    End Sub

    'กดปุ่มเพื่อประมวลผล
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        ' The wait cursor stays on through processing and redisplay, and is reset only at the end
        ' of this handler.
        Cursor.Current = Cursors.WaitCursor

        ' UPDATE_REMARK and NUTRI run before any display call, so the grids show the newly
        ' processed data.
        UPDATE_REMARK()
        'NUTRI
        NUTRI()

        ' The first two radio buttons are checked explicitly. Any other state, including none
        ' checked, falls to ShowData_3.
        If Me.optType1.Checked = True Then
            ShowData()
        ElseIf Me.optType2.Checked = True Then
            ShowData_2()
        Else
            ShowData_3()
        End If

        ' ShowUpdate runs last so the title and period labels show the values stored by this run.
        ShowUpdate()

        Cursor.Current = Cursors.Default

    End Sub

End Class
