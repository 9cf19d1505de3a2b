' Builds a depression-screening summary and per-person lists for a set of risk groups from MySQL
' tables, then passes them to RDLC local reports. cmdProcess_Click runs one aggregate query per
' group for the chosen date range and fills ListView1 with the target, screened, 2Q-positive,
' 9Q-assessed and diagnosed counts, which cmdPrintReport1_Click copies into dsRpt2 for the summary
' report. Choosing a group in cboPROVIDER enables cmdShow2, whose ShowData2 query feeds
' DisplayData2; that method fills ListView2 and builds the table in dsRpt that
' cmdPrintReport2_Click prints. All queries turn the picker dates into yyyyMMdd numbers with 543
' taken off the year, and the display code adds 543 back before parsing stored dates.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class frmDepresstionRisk
    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single per-person table that DisplayData2 builds; cmdPrintReport2_Click reads its
    ''' Tables(0), so a person list must have been shown before that report is printed.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Holds the summary table that cmdPrintReport1_Click rebuilds from ListView1 each time it
    ''' runs.
    ''' </summary>
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Declared As Object, so Name and value are set through late binding. Both print handlers
    ''' share this one instance and reassign its name and table before adding it to a fresh viewer's
    ''' data sources.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""

    ''' <summary>
    ''' Each button starts disabled and is enabled only once its input exists: cmdShow2 after a
    ''' group is committed in cboPROVIDER, cmdPrintReport1 after cmdProcess_Click has filled
    ''' ListView1, and cmdPrintReport2 after ShowData2 finds at least one person.
    ''' </summary>
    Private Sub frmDepresstionRisk_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label4.Text = ""
        Label5.Text = ""
        cmdShow2.Enabled = False
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False

        ' Six columns: risk group, target, screened, 2Q risk, 9Q assessed and diagnosed
        ' depression. Each summary row built later supplies a label plus five counts, so
        ' SubItems(0) to SubItems(5) line up with these headers and with FIELD4 to FIELD9 in the
        ' summary report table.
        With ListView1
            .Columns.Add("กลุ่มเสี่ยง", 200, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 120, HorizontalAlignment.Right)
            .Columns.Add("ได้รับการคัดกรอง", 120, HorizontalAlignment.Right)
            .Columns.Add("เสี่ยงซึมเศร้า (2Q)", 120, HorizontalAlignment.Right)
            .Columns.Add("ประเมิน 9Q", 120, HorizontalAlignment.Right)
            .Columns.Add("วินิจฉัยซึมเศร้า", 120, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ROWID and DATE_SERV have width 0, so they carry data without showing. DisplayData2 adds
        ' exactly twelve values per person in this column order on every branch; a new column here
        ' needs a matching value in the same position there, or later cells shift under the wrong
        ' headers.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("2Q", 60, HorizontalAlignment.Center)
            .Columns.Add("9Q", 60, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    ''' <summary>
    ''' Runs one aggregate query per risk group and appends one ListView1 row for each, in a fixed
    ''' order: chronic patients, elderly, pregnant or postpartum, alcohol or substance problems,
    ''' depressive symptoms, two all-zero placeholder groups, suicide attempts, then ages 15 to 59.
    ''' That order is the same as the cboPROVIDER indexes tested in ShowData2 and is the row order
    ''' of the printed summary. The local ds hides the class field of the same name.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        Dim ds As DataSet

        ' Clearing first makes a repeat run replace the rows instead of appending a second set.
        ' Every date bound in the queries below is the picker value formatted yyyyMMdd with 543
        ' taken off its first four digits, for example "25670115" becomes 2567 - 543 = 2024
        ' followed by "0115", giving 20240115; VB converts the substring to a number for the
        ' subtraction and & joins the result back into text. The value is spliced unquoted into
        ' the SQL and both bounds are inclusive.
        ListView1.Items.Clear()
        'เรื้อรัง
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET,COUNT(DISTINCT(CASE WHEN   (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  THEN B.PID END)) AS C1, COUNT(DISTINCT(CASE WHEN (2Q_1 + 2Q_2) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C2, COUNT(DISTINCT(CASE WHEN (9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C3, COUNT(DISTINCT(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%'   AND  (C.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND C.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C4", " m_person D JOIN m_chronic A ON(D.PID = A.PID) LEFT JOIN n_depression B ON(A.PID = B.PID) " & _
    " LEFT JOIN m_diagnosis_opd C ON(A.PID = C.PID AND B.SEQ = C.SEQ)", _
        " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND TYPEDISCH = '03' AND DISCHARGE = '9'  ")

        ' In the chronic query just above, each count is COUNT(DISTINCT CASE WHEN condition THEN
        ' PID END): rows failing the condition give NULL, which COUNT skips, so C1 to C4 count
        ' persons, not visits. TAGET is the persons found through m_chronic with TYPEDISCH '03'
        ' and DISCHARGE '9'; C1 has any n_depression row in range, C2 a 2Q_1 + 2Q_2 sum above
        ' zero, C3 any 9Q item above zero, C4 a code starting F32 or F33 on the diagnosis row
        ' sharing PID and SEQ. IFNULL(B.STATUS_AF,'') keeps persons with no screening row, since
        ' NULL <> '8' is not true and would drop them.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim item As New ListViewItem
            With item
                ' With UseItemStyleForSubItems False each subitem keeps its own BackColor, which
                ' is why the shading below sets every cell one by one instead of only the item.
                .UseItemStyleForSubItems = False
                .Text = "ผู้ป่วยโรคเรื้อรัง"
                ' CInt and the "#,##0" format turn a count such as 1234 into the text "1,234";
                ' this text is what the summary report later prints.
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("TAGET")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C1")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C2")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C3")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C4")).ToString("#,##0"))
                ListView1.Items.Add(item)
            End With
            ' Shades the row just added when its index is even, so the first row (index 0) gets
            ' Honeydew and odd rows keep the default background.
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        'ผู้สูงอายุ
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET,COUNT(DISTINCT(CASE WHEN   (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  THEN B.PID END)) AS C1, COUNT(DISTINCT(CASE WHEN (2Q_1 + 2Q_2) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C2, COUNT(DISTINCT(CASE WHEN (9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C3, COUNT(DISTINCT(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%'   AND  (C.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND C.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C4", _
        " m_person A LEFT JOIN n_depression B ON(A.PID = B.PID) LEFT JOIN m_diagnosis_opd C ON(A.PID = C.PID AND B.SEQ = C.SEQ)", _
        " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND  ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 )  AND (TYPEAREA = '1' OR TYPEAREA = '3')  AND DISCHARGE = '9' ")

        ' The elderly target is m_person rows with TYPEAREA '1' or '3', DISCHARGE '9' and an age
        ' of at least 60 on the end date. Age is year(end) - year(BIRTH) minus the comparison end
        ' '00-mm-dd' < birth '00-mm-dd', which is 1 while the birthday is still ahead. Example:
        ' end 20240115, BIRTH 19640301: 2024 - 1964 = 60, '00-01-15' < '00-03-01' gives 1, so the
        ' age is 59 and the person is left out.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้สูงอายุ"
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("TAGET")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C1")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C2")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C3")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C4")).ToString("#,##0"))
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        'หญิงตั้งครรภ์/หลังคลอด
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET,COUNT(DISTINCT(CASE WHEN   (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  THEN B.PID END)) AS C1, COUNT(DISTINCT(CASE WHEN (2Q_1 + 2Q_2) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C2, COUNT(DISTINCT(CASE WHEN (9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C3, COUNT(DISTINCT(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%'  THEN B.PID END)) AS C4", _
          " m_diagnosis_opd A LEFT JOIN n_depression B ON(A.PID = B.PID) ", _
        " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'Z34%' OR DIAGCODE LIKE 'Z392%' )  AND  (A.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")   ")
        ' For pregnant or postpartum women the target is distinct PIDs from m_diagnosis_opd rows
        ' dated in range with a code starting Z34 or Z392. Screenings join on PID alone, so C1 to
        ' C3 count any of those persons' in-range screenings, and C4 tests the same diagnosis
        ' rows' codes, limited only by the WHERE date range.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "หญิงตั้งครรภ์หรือหลังคลอด"
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("TAGET")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C1")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C2")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C3")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C4")).ToString("#,##0"))
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        Else
            ' When no result row comes back, a row of zeros is still added so this group keeps its
            ' place in the fixed row order.
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "หญิงตั้งครรภ์หรือหลังคลอด"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        'ผู้มีปัญหาสุราสารเสพติด
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET,COUNT(DISTINCT(CASE WHEN   (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  THEN B.PID END)) AS C1, COUNT(DISTINCT(CASE WHEN (2Q_1 + 2Q_2) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C2, COUNT(DISTINCT(CASE WHEN (9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C3, COUNT(DISTINCT(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%'   THEN B.PID END)) AS C4", " m_diagnosis_opd A LEFT JOIN n_depression B ON(A.PID = B.PID) ", _
        " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'F1%' )   AND  (A.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  ")
        ' Same shape as the pregnant query, with the target taken from diagnosis rows in range
        ' whose code starts with F1.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้มีปัญหาสุราสารเสพติด"
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("TAGET")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C1")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C2")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C3")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C4")).ToString("#,##0"))
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        Else
            ' Zero row keeps this group's position when the query returns no row.
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้มีปัญหาสุราสารเสพติด"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        'ผู้มีอาการซึมเศร้า
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET,COUNT(DISTINCT(CASE WHEN   (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  THEN B.PID END)) AS C1, COUNT(DISTINCT(CASE WHEN (2Q_1 + 2Q_2) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C2, COUNT(DISTINCT(CASE WHEN (9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C3, COUNT(DISTINCT(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%'    THEN B.PID END)) AS C4", _
        " m_diagnosis_opd A LEFT JOIN n_depression B ON(A.PID = B.PID) ", _
        " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'F3%' ) AND  (A.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  ")
        ' Target taken from in-range diagnosis rows whose code starts with F3. Both branches also
        ' append the chronic-physical-symptom and severe-loss groups with all zeros, since no
        ' query is defined for them; they sit at indexes 5 and 6, matching the cboPROVIDER indexes
        ' that ShowData2 answers with an empty list.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้มีอาการซึมเศร้า"
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("TAGET")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C1")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C2")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C3")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C4")).ToString("#,##0"))
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()

            ' item now points at a new ListViewItem; the previous one is already in ListView1, so
            ' reassigning the variable leaves it there.
            item = New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้มีอาการทางกายเรื้อรัง"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()

            ' Second placeholder group, also all zeros, placed right after the first one.
            item = New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "กลุ่มผู้สูญเสียอย่างรุนแรง"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        Else
            ' With no result row, the depressive-symptom row and both placeholder rows are added
            ' with zeros, keeping the same three positions as the other branch.
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้มีอาการซึมเศร้า"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()

            item = New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้มีอาการทางกายเรื้อรัง"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()

            item = New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "กลุ่มผู้สูญเสียอย่างรุนแรง"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        'พยายามฆ่าตัวตาย
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET,COUNT(DISTINCT(CASE WHEN   (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  THEN B.PID END)) AS C1, COUNT(DISTINCT(CASE WHEN (2Q_1 + 2Q_2) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C2, COUNT(DISTINCT(CASE WHEN (9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) > 0   AND  (B.DATE_SERV >= " & _
         (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C3, COUNT(DISTINCT(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%'   THEN B.PID END)) AS C4", _
        " m_diagnosis_opd A LEFT JOIN n_depression B ON(A.PID = B.PID) ", _
        " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'X6%' ) AND  (A.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND A.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")   ")
        ' Target taken from in-range diagnosis rows whose code starts with X6, laid out like the
        ' other diagnosis-based groups.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้ที่พยายามฆ่าตัวตาย"
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("TAGET")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C1")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C2")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C3")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C4")).ToString("#,##0"))
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        Else
            ' Zero row keeps the suicide-attempt group at its place in the order.
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "ผู้ที่พยายามฆ่าตัวตาย"
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                .SubItems.Add("0")
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '15-59
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET,COUNT(DISTINCT(CASE WHEN   (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")  THEN B.PID END)) AS C1, COUNT(DISTINCT(CASE WHEN (2Q_1 + 2Q_2) > 0   AND  (B.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C2, COUNT(DISTINCT(CASE WHEN (9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) > 0   AND  (B.DATE_SERV >= " & _
         (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND B.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C3, COUNT(DISTINCT(CASE WHEN DIAGCODE LIKE 'F32%' OR DIAGCODE LIKE 'F33%'   AND  (C.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND C.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ") THEN B.PID END)) AS C4", _
        " m_person A LEFT JOIN n_depression B ON(A.PID = B.PID) LEFT JOIN m_diagnosis_opd C ON(A.PID = C.PID AND B.SEQ = C.SEQ)", _
        " WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND  ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59 )  AND (TYPEAREA = '1' OR TYPEAREA = '3')  AND DISCHARGE = '9' ")

        ' The 15 to 59 target reuses the elderly age expression twice, as an inclusive lower bound
        ' of 15 and upper bound of 59, with TYPEAREA '1' or '3' and DISCHARGE '9'. Example with
        ' end 20240115: BIRTH 19640301 gives 2024 - 1964 - 1 = 59 and is counted; BIRTH 20090110
        ' gives 2024 - 2009 - 0 = 15 and is counted too.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim item As New ListViewItem
            With item
                .UseItemStyleForSubItems = False
                .Text = "กลุ่มอายุ 15-59 ปี"
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("TAGET")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C1")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C2")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C3")).ToString("#,##0"))
                .SubItems.Add(CInt(ds.Tables(0).Rows(0)("C4")).ToString("#,##0"))
                ListView1.Items.Add(item)
            End With
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                    item.SubItems(2).BackColor = Color.Honeydew
                    item.SubItems(3).BackColor = Color.Honeydew
                    item.SubItems(4).BackColor = Color.Honeydew
                    item.SubItems(5).BackColor = Color.Honeydew
                End If
            Next
            ListView1.Refresh()
        End If

        ' The labels keep the processed range as text; DisplayData2 copies them into FIELD2, so
        ' the person report shows the range of the last processing run even if the pickers were
        ' changed afterwards.
        Label4.Text = DateTimePicker1.Value.ToString("d MMMM yyyy")
        Label5.Text = DateTimePicker2.Value.ToString("d MMMM yyyy")

        ' The summary print reads ListView1, so it is enabled only after the rows exist.
        cmdPrintReport1.Enabled = True

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' cmdShow2 is enabled only here, so ShowData2 is reached from that button only after a group
    ''' has been chosen.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        cmdShow2.Enabled = True
    End Sub

    Private Sub cmdShow2_Click(sender As Object, e As EventArgs) Handles cmdShow2.Click
        Call ShowData2()
    End Sub

    ''' <summary>
    ''' Builds two optional WHERE fragments from the option buttons and CheckBox1, runs the
    ''' per-person query for the selected group index (same order as the summary rows) and hands the
    ''' result to DisplayData2. Each query groups by A.PID so a person appears once, and
    ''' MAX(DATE_SERV) is the latest screening date among the joined rows that survive the filters.
    ''' Indexes 5 and 6 run no query and give an empty list.
    ''' </summary>
    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        Dim tmpDateNow = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim strDateSerV As String = ""
        Dim tmpPID As String = ""
        Dim strPID As String = ""
        Dim strFilter As String = ""
        Dim strFilter2 As String = ""

        ' optShow1 adds nothing, so MAX(DATE_SERV) can be a screening outside the range; optShow2
        ' keeps only joined screening rows inside the range and needs at least one to exist;
        ' optShow3 keeps persons with no n_depression row in the range. With none checked
        ' strFilter stays empty and acts like optShow1.
        If optShow1.Checked = True Then
            strFilter = " "
        ElseIf optShow2.Checked = True Then
            strFilter = " AND ((C.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            " AND C.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ")) AND C.ROWID IS NOT NULL"
        ElseIf optShow3.Checked = True Then
            strFilter = "  AND A.PID NOT IN(SELECT PID FROM n_depression WHERE (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
             " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
             " ))"
        End If
        ' CheckBox1 narrows the joined screening rows to in-range ones with a 2Q sum above zero.
        ' Because it tests C columns in WHERE, a person with no such screening drops out of the
        ' list altogether.
        If CheckBox1.Checked = True Then
            strFilter2 = " AND (2Q_1 + 2Q_2) > 0 AND ((C.DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
           " AND C.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
           "))  "
        Else
            strFilter2 = ""
        End If

        ' Chronic patients come from m_person joined to m_chronic with TYPEDISCH '03' and
        ' DISCHARGE '9'. C.ROWID is not aggregated, so under GROUP BY A.PID it comes from one of
        ' the person's joined rows; DisplayData2 only checks whether it is null.
        If cboPROVIDER.SelectedIndex = 0 Then 'ผู้ป่วยโรคเรื้อรัง

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(DATE_SERV) AS DATE_SERV", _
                                                 "m_person A JOIN m_chronic B ON(A.PID = B.PID) LEFT JOIN n_depression C ON(A.PID = C.PID) ", _
                                                 "WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8'  AND IFNULL(C.STATUS_AF,'') <> '8')  AND DISCHARGE = '9'  " & _
                                                 "  " & strFilter & strFilter2 & _
                                                 " AND TYPEDISCH = '03'  GROUP BY A.PID ORDER BY NAME,LNAME ")

        ElseIf cboPROVIDER.SelectedIndex = 1 Then 'ผู้สูงอายุ
            ' Elderly list: same age expression as the summary, at least 60 on the end date; this
            ' list filters TYPEAREA <> '4', whereas the summary row uses TYPEAREA '1' or '3'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(DATE_SERV) AS DATE_SERV", _
                                                 "m_person A LEFT JOIN n_depression C ON(A.PID = C.PID) ", _
                                           " WHERE (A.STATUS_AF <> '8' AND IFNULL(C.STATUS_AF,'') <> '8')  AND  ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 60 )  AND TYPEAREA <> '4' AND DISCHARGE = '9'  " & strFilter & strFilter2 & "  GROUP BY A.PID ORDER BY NAME,LNAME")
        ElseIf cboPROVIDER.SelectedIndex = 2 Then 'หญิงตั้งครรภ์/หลังคลอด
            ' Joins m_diagnosis_opd D on PID only and keeps persons with a Z34 or Z392 code dated
            ' in range; their many diagnosis rows collapse under GROUP BY. MAX names C.DATE_SERV
            ' because D also has a DATE_SERV column.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(C.DATE_SERV) AS DATE_SERV", _
                                             "m_person A LEFT JOIN n_depression C ON(A.PID = C.PID) LEFT JOIN m_diagnosis_opd D ON(A.PID = D.PID)",
                                                 " WHERE (A.STATUS_AF <> '8' AND IFNULL(C.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'Z34%' OR DIAGCODE LIKE 'Z392%' ) AND  (D.DATE_SERV >= " & _
        (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        "  AND D.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
           ")   " & strFilter & strFilter2 & "  GROUP BY A.PID ORDER BY NAME,LNAME ")
        ElseIf cboPROVIDER.SelectedIndex = 3 Then 'ผู้มีปัญหาสุรา/สารเสพติด
            ' Same pattern with diagnosis codes starting F1.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(C.DATE_SERV) AS DATE_SERV", _
                                            "m_person A LEFT JOIN n_depression C ON(A.PID = C.PID) LEFT JOIN m_diagnosis_opd D ON(A.PID = D.PID)", _
                                                " WHERE (A.STATUS_AF <> '8' AND IFNULL(C.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'F1%' ) AND  (D.DATE_SERV >= " & _
       (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
       "  AND D.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
          ")   " & strFilter & strFilter2 & "  GROUP BY A.PID ORDER BY NAME,LNAME ")
        ElseIf cboPROVIDER.SelectedIndex = 4 Then 'ผู้ที่มาด้วยอาการซึมเศร้า
            ' Same pattern with diagnosis codes starting F3.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(C.DATE_SERV) AS DATE_SERV", _
                                               "m_person A LEFT JOIN n_depression C ON(A.PID = C.PID) LEFT JOIN m_diagnosis_opd D ON(A.PID = D.PID)", _
                                                 " WHERE (A.STATUS_AF <> '8' AND IFNULL(C.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'F3%' ) AND  (D.DATE_SERV >= " & _
      (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
      "  AND D.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
         ")   " & strFilter & strFilter2 & "  GROUP BY A.PID ORDER BY NAME,LNAME ")
        ElseIf cboPROVIDER.SelectedIndex = 5 Then 'ผู้ป่วยทางกายที่มีอาการเรื้อรัง
            ' Indexes 5 and 6 have no query: the list and count are cleared here, ds stays
            ' Nothing, and the check after the branches reaches the same empty state.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        ElseIf cboPROVIDER.SelectedIndex = 6 Then 'กลุ่มที่มีการสูญเสียอย่างรุนแรง
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        ElseIf cboPROVIDER.SelectedIndex = 7 Then 'ผู้ที่พยายามฆ่าตัวตาย
            ' Same pattern with diagnosis codes starting X6.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(C.DATE_SERV) AS DATE_SERV", _
                                            "m_person A LEFT JOIN n_depression C ON(A.PID = C.PID) LEFT JOIN m_diagnosis_opd D ON(A.PID = D.PID)", _
                                                " WHERE (A.STATUS_AF <> '8' AND IFNULL(C.STATUS_AF,'') <> '8')  AND (DIAGCODE LIKE 'X6%' ) AND  (D.DATE_SERV >= " & _
     (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
     "  AND D.DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
        ")   " & strFilter & strFilter2 & "  GROUP BY A.PID ORDER BY NAME,LNAME ")
        ElseIf cboPROVIDER.SelectedIndex = 8 Then 'กลุ่มอายุ 15-59 ปี
            ' Persons aged 15 to 59 on the end date, using the inclusive age bounds of the summary
            ' query, with TYPEAREA <> '4' and DISCHARGE '9'.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,C.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MAX(DATE_SERV) AS DATE_SERV", _
                                             "m_person A LEFT JOIN n_depression C ON(A.PID = C.PID) ", _
                                           " WHERE (A.STATUS_AF <> '8' AND IFNULL(C.STATUS_AF,'') <> '8')  AND  ((DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
           ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
           ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
           ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
           ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 59 )  AND TYPEAREA <> '4' AND DISCHARGE = '9'  " & strFilter & strFilter2 & "  GROUP BY A.PID ORDER BY NAME,LNAME")

        End If

        ' The IsNot Nothing test covers indexes 5 and 6 and any index without a branch. The label
        ' reads "จำนวน n รายการ", n formatted with thousands separators.
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' Clearing and disabling here keeps cmdPrintReport2 from printing a table left over
            ' from an earlier group.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' For each person row, adds one ListView2 item and one report row to dt side by side, then
    ''' places dt in dsRpt for cmdPrintReport2. Values shown and reported are the decoded CID and
    ''' name, age, address, the latest screening date and its 2Q and 9Q sums. Stored dates carry
    ''' Gregorian years and get 543 added before being parsed with the current culture. Any
    ''' exception shows a message box and ends the loop.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim row As DataRow
        Dim strBlage As String() = Nothing
        Dim test As String
        Dim strProName As String = ""
        Dim strAge As String = ""
        Dim strName As String = ""
        Dim strAddress As String = ""

        Dim strDateServ As String = ""
        Dim str2Q As String = ""
        Dim str9Q As String = ""
        Dim column As DataColumn
        Dim row2 As DataRow

        ' Fourteen string columns FIELD1 to FIELD14; this method fills all but FIELD12 and
        ' FIELD13.
        Dim dt As New DataTable
        dt.Clear()
        column = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim column11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim column12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim column13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim column14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        dt.Columns.Add(column)
        dt.Columns.Add(column2)
        dt.Columns.Add(column3)
        dt.Columns.Add(column4)
        dt.Columns.Add(column5)
        dt.Columns.Add(column6)
        dt.Columns.Add(column7)
        dt.Columns.Add(column8)
        dt.Columns.Add(column9)
        dt.Columns.Add(column10)
        dt.Columns.Add(column11)
        dt.Columns.Add(column12)
        dt.Columns.Add(column13)
        dt.Columns.Add(column14)

        Dim tmpValue As DateTime
        Dim tmpHN As String = ""
        Dim tmpHcode As String = ""
        Dim tmpRcode As String = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds repainting while the rows are added; EndUpdate after the loop
            ' repaints once.
            ListView2.BeginUpdate()

            For J = 0 To ds.Tables(0).Rows.Count - 1 Step 1

                With ds.Tables(0).Rows(J)
                    ' Clearing on every pass leaves dsRpt empty until dt is added after the loop,
                    ' so it ends with only this run's table.
                    dsRpt.Tables.Clear()
                    row2 = dt.NewRow()
                    Dim item As ListViewItem

                    ' ROWID fills the hidden first column; empty text marks a person with no
                    ' joined screening row.
                    If IsDBNull(.Item("ROWID")) = False Then
                        item = ListView2.Items.Add(.Item("ROWID"))
                    Else
                        item = ListView2.Items.Add("")
                    End If

                    If IsDBNull(.Item("PID")) = False Then
                        item.SubItems.Add(.Item("PID"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    If IsDBNull(.Item("HN")) = False Then
                        item.SubItems.Add(.Item("HN"))
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' CID goes through ModEnCrypt.Decode inside Try; if it throws, the cell shows
                    ' the data-error text and tmpRcode, which feeds FIELD5, is emptied.
                    If IsDBNull(.Item("CID")) = False Then
                        Try
                            item.SubItems.Add(ModEnCrypt.Decode(.Item("CID")))
                            tmpRcode = ModEnCrypt.Decode(.Item("CID"))
                        Catch ex As Exception
                            item.SubItems.Add("ข้อมูลผิดพลาด")
                            tmpRcode = ""
                        End Try
                    Else
                        item.SubItems.Add("-")
                    End If

                    ' The prename is looked up by its stored code and placed directly in front of
                    ' the decoded first name, with no space between them.
                    If IsDBNull(.Item("PRENAME")) = False Then
                        strProName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If

                    ' A failure decoding NAME or LNAME shows the data-error text in the name cell
                    ' and leaves FIELD4 empty.
                    Try
                        item.SubItems.Add(strProName & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME")))
                        strName = strProName & ModEnCrypt.Decode(.Item("NAME")) & " " & ModEnCrypt.Decode(.Item("LNAME"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        strName = ""
                    End Try

                    ' A null BIRTH still adds two blank cells, birth date and age, so the later
                    ' columns keep their positions.
                    If IsDBNull(.Item("BIRTH")) = True Then
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    Else
                        ' BIRTH is a Gregorian yyyyMMdd value; adding 543 to its first four
                        ' characters, for example 19640301 to 2507 followed by "0301", lets
                        ' ParseExact read it under the current culture's calendar as the same
                        ' date.
                        test = (.Item("BIRTH").ToString.Substring(0, 4) + 543) & .Item("BIRTH").ToString.Substring(4, 4)
                        tmpValue = DateTime.ParseExact(test, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        ' ModEnCrypt.CheckDate gates both birth cells; when it returns False, both
                        ' are left blank.
                        If ModEnCrypt.CheckDate(tmpValue.ToString("dd/MM/yyyy")) = True Then
                            Dim birthdateTH As DateTime = DateTime.ParseExact(test, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim iintYear As Integer = 0
                            Dim iintMonth As Integer = 0
                            Dim iintDay As Integer = 0

                            Dim iAge As String = Nothing
                            ' The span's ticks are treated as a DateTime counted from 1 January of
                            ' year 1, and one is taken from its year, month and day. Example: a
                            ' span of 400 days lands on 5 February of year 2, giving 1 year, 1
                            ' month and 4 days. Month lengths come from those early calendar
                            ' years, not the person's own, so the day part is approximate. Only
                            ' the years go to the report.
                            If birthdateTH < DateTime.Now Then
                                Dim span As TimeSpan = DateTime.Now - birthdateTH
                                Dim date1 As New DateTime(span.Ticks)
                                iintYear = date1.Year - 1
                                iintMonth = date1.Month - 1
                                iintDay = date1.Day - 1
                                iAge = iintYear.ToString() & " ปี " & iintMonth.ToString() & " เดือน " & iintDay.ToString() & " วัน "

                                strAge = iintYear.ToString()
                            Else
                                ' A birth date not before now puts the invalid-birth-date text in
                                ' both the age cell and the report age.
                                iAge = "วันเดือนปีเกิดไม่ถูกต้อง"

                                strAge = "วันเดือนปีเกิดไม่ถูกต้อง"

                            End If
                            ' Birth date is displayed as "d MMM yyyy" in the current culture, next
                            ' to the full age text.
                            item.SubItems.Add(Date.ParseExact(test, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            item.SubItems.Add(iAge)
                        Else
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                        End If
                    End If

                    ' The address is fetched twice for the same PID, once for the list cell and
                    ' once for FIELD8.
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID")))
                    strAddress = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))
                    ' The bounds are built exactly as in the SQL. A latest screening outside the
                    ' range, which optShow1 and optShow3 allow, gets four blank cells and a blank
                    ' report date, so only in-range screenings show a date and scores.
                    If IsDBNull(.Item("DATE_SERV")) = False Then
                        If .Item("DATE_SERV") < (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or _
                        .Item("DATE_SERV") > (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then

                            item.SubItems.Add("")
                            item.SubItems.Add("")

                            strDateServ = ""
                            item.SubItems.Add("")
                            item.SubItems.Add("")

                        Else
                            ' The raw DATE_SERV fills the hidden column; the visible column gets
                            ' the same date with 543 added and formatted "d MMM yyyy".
                            item.SubItems.Add(.Item("DATE_SERV"))
                            item.SubItems.Add(Date.ParseExact((.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            strDateServ = Date.ParseExact((.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                            ' A separate query fetches the 2Q and 9Q sums of the screening on that
                            ' exact date for this PID, with both values quoted as text; if several
                            ' rows match, the first row's sums are shown.
                            Dim DSimmunization As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("(2Q_1 + 2Q_2) AS 2Q,(9Q_1 + 9Q_2 + 9Q_3 + 9Q_4 + 9Q_5 + 9Q_6 + 9Q_7 + 9Q_8 + 9Q_9) AS 9Q", _
                                                                            "n_depression ", " WHERE DATE_SERV = '" & .Item("DATE_SERV") & _
                                                                                     "' AND PID = '" & .Item("PID") & "' AND STATUS_AF <> '8' ")

                            If DSimmunization.Tables(0).Rows.Count > 0 Then
                                item.SubItems.Add(DSimmunization.Tables(0).Rows(0)("2Q"))
                                item.SubItems.Add(DSimmunization.Tables(0).Rows(0)("9Q"))
                                str2Q = DSimmunization.Tables(0).Rows(0)("2Q")
                                str9Q = DSimmunization.Tables(0).Rows(0)("9Q")
                            Else
                                item.SubItems.Add("")
                                item.SubItems.Add("")
                                str2Q = ""
                                str9Q = ""
                            End If


                        End If

                    Else
                        ' No screening at all: four blanks keep the twelve-cell layout, and the 2Q
                        ' and 9Q report values are emptied.
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        str2Q = ""
                        str9Q = ""
                    End If


                    ' The ROWID checks that follow cover both null and non-null, so this MintCream
                    ' is always replaced: GreenYellow for a person with a joined screening row,
                    ' LightPink otherwise.
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.MintCream
                    End If

                    If IsDBNull(.Item("ROWID")) = True Then

                        item.BackColor = Color.LightPink

                    End If

                    If IsDBNull(.Item("ROWID")) = False Then

                        item.BackColor = Color.GreenYellow

                    End If


                    ' A latest screening outside the range turns the row pink again, so green ends
                    ' up meaning a screening inside the range.
                    If IsDBNull(.Item("DATE_SERV")) = False Then
                        If .Item("DATE_SERV") < (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) Or _
                       .Item("DATE_SERV") > (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) Then
                            item.BackColor = Color.LightPink

                        End If
                    End If

                    ' FIELD1 and FIELD2 repeat on every row as header text: the unit name from
                    ' vHname with the abbreviation "รพ.สต." replaced by its full form, and the
                    ' range taken from Label4 and Label5.
                    row2("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    row2("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text

                    ' FIELD3 numbers the rows from 1 in query order, which is by NAME then LNAME.
                    row2("FIELD3") = (J + 1).ToString
                    row2("FIELD4") = strName

                    row2("FIELD5") = tmpRcode
                    row2("FIELD6") = .Item("PID")
                    row2("FIELD7") = strAge
                    row2("FIELD8") = strAddress
                    row2("FIELD9") = strDateServ
                    row2("FIELD10") = str2Q
                    row2("FIELD11") = str9Q
                    ' FIELD14 is the report title ending with the group text currently shown in
                    ' cboPROVIDER.
                    row2("FIELD14") = "รายชื่อกลุ่มเสี่ยงที่ต้องคัดกรองภาวะซึมเศร้า กลุ่ม" & cboPROVIDER.Text
                    dt.Rows.Add(row2)

                End With
            Next

            ListView2.EndUpdate()
            ' Runs only when the loop finishes; dsRpt then holds dt as its only table.
            dsRpt.Tables.Add(dt)

        Catch ex As Exception
            ' The failure is shown with caption Error002; ListView2 keeps the rows added before
            ' it.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the text of each ListView1 row into a twelve-column string table, so the summary
    ''' report prints the counts exactly as displayed, for example "1,234" instead of a number.
    ''' FIELD3 and FIELD10 to FIELD12 are left empty. The table becomes the only one in dsRpt2 and
    ''' is bound to the summary report.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim dt As New DataTable
        dt.Clear()
        Dim column As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim column11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim column12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim row As DataRow
        dt.Columns.Add(column)
        dt.Columns.Add(column2)
        dt.Columns.Add(column3)
        dt.Columns.Add(column4)
        dt.Columns.Add(column5)
        dt.Columns.Add(column6)
        dt.Columns.Add(column7)
        dt.Columns.Add(column8)
        dt.Columns.Add(column9)
        dt.Columns.Add(column10)
        dt.Columns.Add(column11)
        dt.Columns.Add(column12)

        For J = 0 To ListView1.Items.Count - 1 Step 1
            ' Cleared on every pass, so after the loop dsRpt2 holds just this table.
            dsRpt2.Tables.Clear()
            row = dt.NewRow()

            ' The title and the unit name looked up by vHcode are joined with vbCrLf, putting the
            ' name on a second line; "รพ.สต." is again replaced by its full form.
            row("FIELD1") = "รายงานแสดงจำนวนการคัดกรองภาวะซึมเศร้าในกลุ่มเสี่ยง " & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' This range comes from the pickers' current values, not from Label4 and Label5, so it
            ' can differ from the range used for the counts if the pickers changed after
            ' processing.
            row("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")

            row("FIELD4") = ListView1.Items(J).SubItems(0).Text
            row("FIELD5") = ListView1.Items(J).SubItems(1).Text
            row("FIELD6") = ListView1.Items(J).SubItems(2).Text
            row("FIELD7") = ListView1.Items(J).SubItems(3).Text
            row("FIELD8") = ListView1.Items(J).SubItems(4).Text
            row("FIELD9") = ListView1.Items(J).SubItems(5).Text

            dt.Rows.Add(row)
        Next
        dsRpt2.Tables.Add(dt)

        Dim frmReportView = New frmReportView
        Dim parameter As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report definition is loaded from a Reports folder beside the executable. A local
        ' report binds a data source by name, so "DataSet20F" must match the dataset name inside
        ' the .rdlc for the table to show.
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressionRisk.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is set up but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmReportView.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Prints the per-person table from the last DisplayData2 run with rptDepressionName.rdlc,
    ''' bound under the same data source name; the button is enabled only after ShowData2 found
    ''' rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As Object, e As EventArgs) Handles cmdPrintReport2.Click
        Dim frmReportView = New frmReportView
        Dim parameter As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDepressionName.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' As with the summary report, a strForTest value of "1" prepares the viewer without
        ' showing it.
        If ClsLicense.strForTest = "1" Then
        Else
            frmReportView.ShowDialog()
        End If
    End Sub
End Class
