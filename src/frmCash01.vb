' Runs a monthly cash book: it lists the chosen month's acc_cash rows with a running balance, adds
' receipts, payments, bank deposits and carried-balance rows, lets the user correct or cancel
' entries, and prints the month through a local report. Dates are typed in the text box in a
' calendar whose year is 543 higher than the year stored in DATE_SERV, so every read subtracts 543
' and every display adds it back. Each new row takes its TOTAL from the newest active row by
' ROWID, so entries must be made in date order and only the newest row may be cancelled. Showdata
' is the common refresh path: it reloads the list, rebuilds the report table through DisplayData
' and decides whether the opening-balance button is enabled. Cancelling never deletes: it sets
' STATUS_AF to '8', which every query here filters out.
Imports Microsoft.Reporting.WinForms

Public Class frmCash01
    ''' <summary>
    ''' Set by CheckData when acc_cash is empty; while True, Button1 creates the very first opening
    ''' balance from txtAmount instead of carrying one forward.
    ''' </summary>
    Dim tmpUseFirst As Boolean = False
    ''' <summary>
    ''' Stored-form yyyyMM of the month being shown; Showdata recomputes it from the date box on
    ''' every refresh.
    ''' </summary>
    Dim tmpMonth As String = ""
    ''' <summary>
    ''' ROWID and CASH_TYPE of the row last clicked in ListView1; cmdSave and cmdDel act on these,
    ''' so they stay valid only until the list is reloaded and another row is chosen.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpTYPE As String = ""
    ''' <summary>
    ''' Holds the single report table that DisplayData builds from the rows on screen; cmdPrint
    ''' binds its first table.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim CurrentReportDataSource = New ReportDataSource

    ''' <summary>
    ''' Load order matters: the combos are filled first, CheckData may overwrite the date box with a
    ''' fixed start date, and only then does Showdata read that box to load the month.
    ''' </summary>
    Private Sub frmCash01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDel.Enabled = False
        Button1.Enabled = False
        cmdPrint.Enabled = False
        Label6.Text = ""
        Panel1.Visible = False
        Panel2.Enabled = False

        ' Column order is relied on elsewhere: ListView1_Click reads subitem 0 as ROWID, 5 to 7 as
        ' deposit, income and expense amounts, and 9 as CASH_TYPE; the two zero-width columns keep
        ' ROWID and CASH_TYPE hidden.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปี", 120, HorizontalAlignment.Center)
            .Columns.Add("ที่เอกสาร", 200, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 150, HorizontalAlignment.Center)
            .Columns.Add("ฝาก", 100, HorizontalAlignment.Right)
            .Columns.Add("รับ", 100, HorizontalAlignment.Right)
            .Columns.Add("จ่าย", 100, HorizontalAlignment.Right)
            .Columns.Add("คงเหลือ", 120, HorizontalAlignment.Right)
            .Columns.Add("TYPE", 0, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' MySQL_Sysdate is treated as a yyyyMMddHHmmss string whose year is already in the display
        ' calendar (elsewhere 543 is subtracted from it before storing); its first 14 characters
        ' are parsed and reformatted as dd/MM/yyyy for the date box.
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        ' The header label shows month name, era and year of the chosen date; DisplayData copies
        ' this text into every report row.
        Label6.Text = CDate(txtDATE_SERV.Text).ToString("MMMM gg yyyy")

        showPaper()
        ShowItem()

        ' Only providers with STATUS '1' are listed, each shown as code, prename and name; the
        ' code is the combo value that txtProvider mirrors.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If
        ' A logged-in provider code preselects both the text box and the combo, so the saved
        ' PROVIDER defaults to the current user.
        If vPROVIDER_ID <> "" Then
            txtProvider.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If

        ' Overwritten by Showdata a few lines below, which derives the month from the date box
        ' rather than from the server clock.
        tmpMonth = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 6)
        CheckData()
        Showdata()

    End Sub

    ''' <summary>
    ''' Fills the item combo according to the selected radio button: ITEM '1' for RadioButton1, '2'
    ''' for RadioButton2 and '4' otherwise. RadioButton3 fills the same combo with bank accounts in
    ''' its own handler. The DataSource is cleared first so that an empty result leaves the combo
    ''' empty rather than showing the previous list.
    ''' </summary>
    Private Sub ShowItem()
        cboItem.DataSource = Nothing
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_cash_item ", " WHERE ITEM = '1'")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_cash_item ", " WHERE ITEM = '2'")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_cash_item ", " WHERE ITEM = '4'")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            With cboItem
                .DataSource = ds.Tables(0)
                .DisplayMember = "DATA_TEXT"
                ' Value and display are both DATA_TEXT, so cmdAdd stores the item text itself in
                ' ITEM, and cmdDel2 deletes by that text.
                .ValueMember = "DATA_TEXT"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Offers up to 20 distinct document numbers, newest first, leaving out blank papers, cancelled
    ''' rows and the opening-balance marker, so the user can reuse a recent document number.
    ''' </summary>
    Private Sub showPaper()
        cboPaper.DataSource = Nothing
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PAPER", "acc_cash ", " WHERE PAPER <> 'ยอดยกมา' AND PAPER <> '' AND STATUS_AF <> '8' GROUP BY PAPER ORDER BY DATE_SERV DESC LIMIT 20 ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPaper
                .DataSource = ds.Tables(0)
                .DisplayMember = "PAPER"
                .ValueMember = "PAPER"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' A completely empty acc_cash table puts the form into first-use mode: entry buttons are
    ''' disabled and a fixed start date is set, leaving only Button1 to create the first opening
    ''' balance. That date is the first of a month, so the following Showdata enables Button1.
    ''' </summary>
    Private Sub CheckData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("acc_cash", "")
        If ds.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("เพิ่งใช้ระบบบันทึกเงินสดครั้งแรก กรุณากำหนดวันที่ ใส่จำนวนเงินในช่อง แล้วกด สร้างรายการยอดยกมา", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtDATE_SERV.Text = "01/10/2557"
            cboItem.Enabled = True
            txtPaper.Enabled = False
            cmdProcess.Enabled = False
            cmdSave.Enabled = False
            cmdAdd2.Enabled = False
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
            cmdDel2.Enabled = False
            tmpUseFirst = True
        End If

    End Sub

    ''' <summary>
    ''' Reloads the month of the date in txtDATE_SERV. The displayed yyyyMMdd loses 543 from its
    ''' year part, so a year part of 2560 becomes 2017 while MMdd is kept; the first six characters
    ''' then select all active rows of that month in date and insertion order.
    ''' </summary>
    Private Sub Showdata()
        Dim sDATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        sDATE_SERV = (sDATE_SERV.ToString().Substring(0, 4) - 543) & sDATE_SERV.ToString().Substring(4, 4)
        tmpMonth = sDATE_SERV.Substring(0, 6)
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("acc_cash", " WHERE SUBSTR(DATE_SERV,1,6) = '" & tmpMonth & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV,ROWID ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label18.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ' Printing is allowed only when rows exist, which is also the only case in which
            ' DisplayData has rebuilt dsRpt.
            cmdPrint.Enabled = True
        Else
            ListView1.Items.Clear()
            Label18.Text = "จำนวน 0 รายการ"
            cmdPrint.Enabled = False
        End If
        ' The opening-balance button is offered only when the chosen day is the first of the month
        ' and that month has no active opening-balance row yet, so each month gets at most one
        ' through this form.
        If sDATE_SERV.Substring(6, 2) = "01" Then
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("acc_cash", " WHERE SUBSTR(DATE_SERV,1,6) = '" & tmpMonth & "' AND PAPER = 'ยอดยกมา' AND STATUS_AF = '1' ")
            If ds1.Tables(0).Rows.Count > 0 Then
                Button1.Enabled = False
            Else
                Button1.Enabled = True
            End If
        Else
            Button1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Copies each acc_cash row into ListView1 and, in parallel, into a string-only DataTable
    ''' shaped for the cash report, so the printout matches the list row for row. Money columns are
    ''' shown as #,##0.00 and left blank when the stored value is an empty string. Any exception is
    ''' shown in a message box and ends the loop early.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim dRow As DataRow
        Dim Command() As String = Nothing

        Dim dt As New DataTable
        Dim dc1, dc2, dc3, dc4, dc5, dc6, dc7, dc8, dc9, dc10 As DataColumn
        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        ' The fifth column is named FEILD5 here and in the row assignment below; both spellings
        ' have to change together, and the report reads columns by these names.
        dc5 = New DataColumn("FEILD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dt.Clear()
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)

        Dim ditem As ListViewItem
        Dim strDATE As String = ""
        Dim strAmount As String = ""
        Dim strAmount2 As String = ""
        Dim strAmount3 As String = ""
        Dim strTotal As String = ""

        Try
            ListView1.Items.Clear()

            ' BeginUpdate suspends redrawing while all rows are added; EndUpdate sits at the end
            ' of the Try block.
            ListView1.BeginUpdate()
            For gRow = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(gRow)

                ditem = ListView1.Items.Add(dRow("ROWID"))
                ' The visible sequence number restarts at 1 for each month because it is the row
                ' position, not the ROWID.
                Call ditem.SubItems.Add((gRow + 1))
                ' The stored year is raised by 543 to get back to the display calendar before
                ' parsing; a date that then fails CheckDate is shown blank rather than stopping
                ' the load.
                Dim dDATE As Date = Date.ParseExact((dRow("DATE_SERV").ToString().Substring(0, 4) + 543) & dRow("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(dDATE.ToString("dd/MM/yyyy")) = False Then
                    ditem.SubItems.Add("")
                    strDATE = ""
                Else
                    ditem.SubItems.Add(Date.ParseExact((dRow("DATE_SERV").ToString().Substring(0, 4) + 543) & dRow("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    strDATE = Date.ParseExact((dRow("DATE_SERV").ToString().Substring(0, 4) + 543) & dRow("DATE_SERV").ToString().Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                End If
                ditem.SubItems.Add(dRow("PAPER"))
                ditem.SubItems.Add(dRow("ITEM"))

                If dRow("MONEY_BANK") <> "" Then
                    ditem.SubItems.Add(CDbl(dRow("MONEY_BANK")).ToString("#,##0.00"))
                    strAmount = CDbl(dRow("MONEY_BANK")).ToString("#,##0.00")
                Else
                    ditem.SubItems.Add("")
                    strAmount = ""
                End If
                If dRow("MONEY_IN") <> "" Then
                    ditem.SubItems.Add(CDbl(dRow("MONEY_IN")).ToString("#,##0.00"))
                    strAmount2 = CDbl(dRow("MONEY_IN")).ToString("#,##0.00")
                Else
                    ditem.SubItems.Add("")
                    strAmount2 = ""
                End If
                If dRow("MONEY_OUT") <> "" Then
                    ditem.SubItems.Add(CDbl(dRow("MONEY_OUT")).ToString("#,##0.00"))
                    strAmount3 = CDbl(dRow("MONEY_OUT")).ToString("#,##0.00")
                Else
                    ditem.SubItems.Add("")
                    strAmount3 = ""
                End If
                If dRow("TOTAL") <> "" Then
                    ditem.SubItems.Add(CDbl(dRow("TOTAL")).ToString("#,##0.00"))
                    strTotal = CDbl(dRow("TOTAL")).ToString("#,##0.00")
                Else
                    ditem.SubItems.Add("")
                    strTotal = ""
                End If

                ' Every other row (index 0, 2, 4 ...) gets a light background to make the grid
                ' easier to scan.
                If ditem.Index Mod 2 = 0 Then
                    ditem.BackColor = Color.MintCream
                End If
                Call ditem.SubItems.Add(dRow("CASH_TYPE"))

                ' Clearing inside the loop leaves dsRpt empty until the finished table is added
                ' after the loop, so it always ends with exactly this one table.
                dsRpt.Tables.Clear()

                Dim row As DataRow = dt.NewRow()
                ' The report header (unit name from vHcode plus the month label) is repeated in
                ' every row because the table has no separate header record.
                row("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode) & vbNewLine & "ประจำเดือน    " & Label6.Text
                row("FIELD2") = strDATE
                row("FIELD3") = dRow("PAPER")
                row("FIELD4") = dRow("ITEM")
                row("FEILD5") = strAmount
                row("FIELD6") = strAmount2
                row("FIELD7") = strAmount3
                row("FIELD8") = strTotal
                dt.Rows.Add(row)

            Next
            dsRpt.Tables.Add(dt)
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the text typed in the item combo as a new item under the type chosen by the radio
    ''' buttons, then reloads the list. The reserved item text is refused here, matching the text
    ''' cmdDel2 will not delete.
    ''' </summary>
    Private Sub cmdAdd2_Click(sender As Object, e As EventArgs) Handles cmdAdd2.Click
        If cboItem.Text = "ค่ายา/ค่าบริการ" Then
            MessageBox.Show("มีกำหนดไว้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim strType As String = ""
        If RadioButton1.Checked = True Then
            strType = "1"
        ElseIf RadioButton2.Checked = True Then
            strType = "2"
        ElseIf RadioButton3.Checked = True Then
            strType = "3"
        Else
            strType = "4"
        End If
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash_item(DATA_TEXT,ITEM)", "'" & cboItem.Text & "','" & strType & "'")
        ShowItem()
    End Sub

    ''' <summary>
    ''' Creates an opening-balance row (CASH_TYPE '00') for the chosen date. In first-use mode the
    ''' amount comes from txtAmount; otherwise the TOTAL of the newest active row is carried
    ''' forward. Showdata afterwards finds the new row and disables this button for the month.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sDATE_SERV As String = ""
        ' The date box is masked, so its placeholder underscores and slashes are stripped to test
        ' whether anything was actually typed.
        If Trim(txtDATE_SERV.Text.Replace("_", "")).Replace("/", "") = "" Then
            sDATE_SERV = ""
        Else
            Dim sDATE_SERV2 As Date = CDate(txtDATE_SERV.Text)
            Dim tmpDate As String = sDATE_SERV2.ToString("yyyyMMdd")
            tmpDate = (tmpDate.ToString().Substring(0, 4) - 543) & tmpDate.ToString().Substring(4, 4)
            sDATE_SERV = tmpDate
            ' Keeps DateTimePicker1 on the same day as the text box, since cmdProcess and Button2
            ' read their dates from the picker.
            DateTimePicker1.Value = CDate(txtDATE_SERV.Text)
        End If

        ' Audit timestamp for D_UPDATE: the server time with its year lowered by 543, kept as a
        ' 14-character yyyyMMddHHmmss string.
        Dim sDATE_SERVaf As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10)

        If tmpUseFirst = True Then
            If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("กรุณากำหนดวันที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDATE_SERV.Select()
                Exit Sub
            End If
            ' CInt throws on text that is not a number, so a non-numeric amount stops the click
            ' with an exception instead of this message.
            If CInt(txtAmount.Text) = 0 Then
                MessageBox.Show("กรุณากำหนดจำนวนเงินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtAmount.Select()
                txtAmount.SelectAll()
                Exit Sub
            End If
            If txtProvider.Text.Trim = "" Then
                MessageBox.Show("กรุณากำหนดผู้บันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtProvider.Select()
                Exit Sub
            End If

            ' The opening row stores only TOTAL; MONEY_IN, MONEY_OUT and MONEY_BANK stay empty,
            ' which DisplayData shows as blanks.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash (DATE_SERV,CASH_TYPE,ITEM,PAPER,MONEY_IN,MONEY_OUT,MONEY_BANK,TOTAL,PROVIDER,USER_REC,D_UPDATE,STATUS_AF)", "'" & sDATE_SERV & "','00','','ยอดยกมา','','','','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1'")

            ' Leaving first-use mode re-enables the entry controls that CheckData disabled.
            tmpUseFirst = False
            cboItem.Enabled = True
            txtPaper.Enabled = True
            cmdProcess.Enabled = True
            cmdSave.Enabled = False
            cmdAdd2.Enabled = True
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdDel2.Enabled = True
            txtAmount.Text = "0.00"
        Else
            Dim vTotal As String = ""
            ' The newest active row by ROWID, not by date, is taken as the current balance, so the
            ' chain of TOTAL values follows insertion order.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TOTAL,DATE_SERV", " acc_cash ", " WHERE STATUS_AF <> '8' ORDER BY ROWID DESC LIMIT 1 ")
            If ds.Tables(0).Rows.Count > 0 Then
                vTotal = CDbl(ds.Tables(0).Rows(0)("TOTAL"))
                Dim sDATE_SERV2 As Date = CDate(txtDATE_SERV.Text)
                Dim tmpDate As String = sDATE_SERV2.ToString("yyyyMMdd")
                tmpDate = (tmpDate.ToString().Substring(0, 4) - 543) & tmpDate.ToString().Substring(4, 4)
                ' Both values are yyyyMMdd strings, so a plain string comparison orders them by
                ' date; a date before the newest row's date is refused so the balance is never
                ' inserted behind later entries.
                If tmpDate < ds.Tables(0).Rows(0)("DATE_SERV") Then
                    MessageBox.Show("ไม่สามารถบันทึกย้อนหลังได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If

            ' When acc_cash has no active rows at all, vTotal is still empty and the row is
            ' written with an empty TOTAL.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash (DATE_SERV,CASH_TYPE,ITEM,PAPER,MONEY_IN,MONEY_OUT,MONEY_BANK,TOTAL,PROVIDER,USER_REC,D_UPDATE,STATUS_AF)", "'" & sDATE_SERV & "','00','','ยอดยกมา','','','','" & vTotal & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1'")
        End If

        Showdata()

    End Sub

    ''' <summary>
    ''' Enter validates the typed date: CheckDate tests the text, and CheckDateToday receives the
    ''' date moved back 543 years as yyyyMMdd to refuse future days. A valid date updates the month
    ''' label, reloads the list and moves focus to the first type button. An empty box skips the
    ''' checks, and the exception from converting it is caught, so the key does nothing.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                    Dim DATEdd As Date = CDate(txtDATE_SERV.Text)
                    Dim DATESSS As Date = DATEdd.AddYears(-543)
                    If CheckDateToday(DATESSS.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.Select()
                        Exit Sub
                    End If
                End If
                Label6.Text = CDate(txtDATE_SERV.Text).ToString("MMMM gg yyyy")
                Call Showdata()
                RadioButton1.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same validation as on Enter, but a bad date also turns the box pink, and leaving the box
    ''' only updates the month label without reloading the list.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                txtDATE_SERV.Select()
                Exit Sub
            End If
            Dim DATEdd As Date = CDate(txtDATE_SERV.Text)
            Dim DATESSS As Date = DATEdd.AddYears(-543)
            If CheckDateToday(DATESSS.ToString("yyyyMMdd")) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                txtDATE_SERV.Select()
                Exit Sub
            End If
        End If

        Label6.Text = CDate(txtDATE_SERV.Text).ToString("MMMM gg yyyy")

    End Sub

    Private Sub cldBirth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cldBirth.Click
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' The picker copies its day to the text box on every change; the list is reloaded only here,
    ''' when the picker loses focus.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        Showdata()
        RadioButton1.Focus()
    End Sub

    ''' <summary>
    ''' Enter copies the picker's date to the text box; the month label is refreshed after any key.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
        Label6.Text = CDate(txtDATE_SERV.Text).ToString("MMMM gg yyyy")

    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        Label6.Text = CDate(txtDATE_SERV.Text).ToString("MMMM gg yyyy")
    End Sub

    Private Sub cboItem_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboItem.SelectionChangeCommitted
        txtPaper.Select()
    End Sub

    ''' <summary>
    ''' Enter moves on to the amount with its text selected so it can be typed over.
    ''' </summary>
    Private Sub txtPaper_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPaper.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtAmount.Select()
                txtAmount.SelectAll()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtPaper_Leave(sender As Object, e As EventArgs) Handles txtPaper.Leave
        txtAmount.SelectAll()
    End Sub

    ''' <summary>
    ''' Switches to income items and re-enables editing of the item list, which the bank and type-4
    ''' modes disable.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        ShowItem()
        cboItem.Focus()
        cmdAdd2.Enabled = True
        cmdDel2.Enabled = True
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        ShowItem()
        cboItem.Focus()
        cmdAdd2.Enabled = True
        cmdDel2.Enabled = True
    End Sub

    ''' <summary>
    ''' Deposit mode fills the item combo with active bank accounts instead of items, with the bank
    ''' ROWID as value, so cmdAdd writes that ROWID as BANK_ID in acc_bank_data. Item add and delete
    ''' are disabled because the list is not acc_cash_item.
    ''' </summary>
    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        Panel1.Visible = False
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(BANK,' (',BANK_NO,')') AS BANK,ROWID", "acc_bank ", " WHERE STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboItem
                .DataSource = ds.Tables(0)
                .DisplayMember = "BANK"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If
        cboItem.Focus()
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False

    End Sub

    ''' <summary>
    ''' Enter reformats the amount as #,##0.00 and moves to the provider; text CDbl cannot read
    ''' shows an error and keeps focus on the amount.
    ''' </summary>
    Private Sub txtAmount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAmount.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtAmount.Text = CDbl(txtAmount.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtAmount.SelectAll()
                    Exit Sub
                End Try
                txtProvider.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the box applies the same formatting, so later CDbl calls get a clean value.
    ''' </summary>
    Private Sub txtAmount_Leave(sender As Object, e As EventArgs) Handles txtAmount.Leave
        Try
            txtAmount.Text = CDbl(txtAmount.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAmount.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Enter selects the provider whose code was typed; a code not in the list leaves the combo
    ''' selection unchanged.
    ''' </summary>
    Private Sub txtProvider_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProvider.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboPROVIDER.SelectedValue = txtProvider.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen provider code into txtProvider, which is the value saved, and moves focus
    ''' to whichever of Add or Save is enabled.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtProvider.Text = cboPROVIDER.SelectedValue
        If cmdAdd.Enabled = True Then
            cmdAdd.Focus()
        Else
            cmdSave.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the income fields from the service records of the day in DateTimePicker1: the total
    ''' paid, its split into four payer groups, and a document string built from the bill numbers
    ''' used. The form is switched to income mode first and the income item list is reloaded. Panel1
    ''' is then shown with the breakdown that Add_income saves.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        RadioButton1.Checked = True
        If RadioButton3.Checked = True Then
            Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(CASH_BOOK,'') AS CASH_BOOK,IFNULL(BOOK_NO,'') AS BOOK_NO", "acc_config ", " WHERE ROWID = '1' ")
            If ds1.Tables(0).Rows.Count > 0 Then
                txtPaper.Text = ds1.Tables(0).Rows(0)("CASH_BOOK")
            Else
                txtPaper.Text = ""
            End If
        ElseIf RadioButton1.Checked = True Then
            ShowItem()
        End If
        Dim sDATE_SERV As String = ""
        ' With CheckBox1 the period runs from just after the start date and time to the end date
        ' and time, compared on DATE_SERV with TIME_SERV appended; otherwise it is the single end
        ' day. The time text loses its colons, so a time shown as 16:30 adds "1630" to the
        ' yyyyMMdd value.
        If CheckBox1.Checked = True Then
            sDATE_SERV = " AND ((CONCAT(A.DATE_SERV,TIME_SERV) > '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & DateTimePicker3.Text.Replace(":", "") & "') AND  CONCAT(A.DATE_SERV,TIME_SERV) <= '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & DateTimePicker3.Text.Replace(":", "") & "') "
        Else
            sDATE_SERV = " AND A.DATE_SERV = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' "
        End If
        ' ACTUALPAY is summed as a whole and split by INSTYPE_TYPE2 into '01', '07', '08' and
        ' every other code, grouped by HOSPCODE; only the first group row is read below.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(ACTUALPAY) AS AMOUNT,SUM(CASE WHEN B.INSTYPE_TYPE2 = '01' THEN ACTUALPAY ELSE 0 END) AS OFC," _
                                                      & " SUM(CASE WHEN B.INSTYPE_TYPE2 = '07' THEN ACTUALPAY ELSE 0 END) AS OFC2," _
                                                      & " SUM(CASE WHEN B.INSTYPE_TYPE2 = '08' THEN ACTUALPAY ELSE 0 END) AS PAY," _
                                                      & " SUM(CASE WHEN B.INSTYPE_TYPE2 NOT IN('08','07','01') THEN ACTUALPAY ELSE 0 END) AS OTHER",
                                                      "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) ",
                                                      " WHERE STATUS_AF <> '8' " & sDATE_SERV & " GROUP BY HOSPCODE ")
        If ds2.Tables(0).Rows.Count > 0 Then
            txtAmount.Text = CDbl(ds2.Tables(0).Rows(0)("AMOUNT")).ToString("#,##0.00")
            txtOFC.Text = CDbl(ds2.Tables(0).Rows(0)("OFC")).ToString("#,##0.00")
            txtOFC2.Text = CDbl(ds2.Tables(0).Rows(0)("OFC2")).ToString("#,##0.00")
            txtPAY.Text = CDbl(ds2.Tables(0).Rows(0)("PAY")).ToString("#,##0.00")
            txtOther.Text = CDbl(ds2.Tables(0).Rows(0)("OTHER")).ToString("#,##0.00")
            ' TextBox1 shows the sum of the four groups, which equals the AMOUNT total when every
            ' service has a matching insurance type.
            TextBox1.Text = (CDbl(txtOFC.Text) + CDbl(txtOFC2.Text) + CDbl(txtPAY.Text) + CDbl(txtOther.Text)).ToString("#,##0.00")
        End If

        ' The same period filter is rebuilt with the B alias because m_service is the second table
        ' in the bill query.
        If CheckBox1.Checked = True Then
            sDATE_SERV = " AND ((CONCAT(B.DATE_SERV,TIME_SERV) > '" & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & DateTimePicker3.Text.Replace(":", "") & "') AND  CONCAT(B.DATE_SERV,TIME_SERV) <= '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & DateTimePicker3.Text.Replace(":", "") & "') "
        Else
            sDATE_SERV = " AND B.DATE_SERV = '" & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' "
        End If

        ' For each bill book used in the period the lowest and highest bill numbers are fetched,
        ' ignoring services with no book.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("BILL_BOOK,MIN(BILL_NO) AS BILL_NO_MIN,MAX(BILL_NO) AS BILL_NO_MAX", "n_service_remark A JOIN m_service B ON(A.SEQ = B.SEQ) ", " WHERE B.STATUS_AF <> '8' " & sDATE_SERV & " AND IFNULL(BILL_BOOK,'') <> '' GROUP BY BILL_BOOK ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strBook As String = ""
            Dim strBook2 As String = ""
            ' Builds "book/number" for a book with a single bill and "book/first-last" for a
            ' range, joined by commas; books A with bills 5 to 9 and B with only bill 3 give
            ' "A/5-9,B/3".
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                If i = 0 Then
                    If ds.Tables(0).Rows(i)("BILL_NO_MIN").ToString = ds.Tables(0).Rows(i)("BILL_NO_MAX").ToString Then
                        strBook = ds.Tables(0).Rows(i)("BILL_BOOK").ToString & "/" & ds.Tables(0).Rows(i)("BILL_NO_MIN").ToString
                    Else
                        strBook = ds.Tables(0).Rows(i)("BILL_BOOK").ToString & "/" & ds.Tables(0).Rows(i)("BILL_NO_MIN").ToString & "-" & ds.Tables(0).Rows(i)("BILL_NO_MAX").ToString
                    End If
                Else
                    If ds.Tables(0).Rows(i)("BILL_NO_MIN").ToString = ds.Tables(0).Rows(i)("BILL_NO_MAX").ToString Then
                        strBook = strBook & "," & ds.Tables(0).Rows(i)("BILL_BOOK").ToString & "/" & ds.Tables(0).Rows(i)("BILL_NO_MIN").ToString
                    Else
                        strBook = strBook & "," & ds.Tables(0).Rows(i)("BILL_BOOK").ToString & "/" & ds.Tables(0).Rows(i)("BILL_NO_MIN").ToString & "-" & ds.Tables(0).Rows(i)("BILL_NO_MAX").ToString
                    End If
                End If
            Next
            txtPaper.Text = strBook
        End If
        txtPaper.Select()
        Panel1.Visible = True
    End Sub

    ''' <summary>
    ''' Adds one cash-book row of the type selected by the radio buttons (01 income, 02 expense, 03
    ''' bank deposit, 04 carried total). Before writing it requires an opening balance for the
    ''' month, refuses the same date, type and item twice, refuses back-dating behind the newest row
    ''' and refuses a deposit larger than the balance. Any failure while writing is caught silently,
    ''' and the form is reset and reloaded in every case.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim strtotal As Double = 0
        Dim strtotal2 As Double = 0
        Dim strDate As String = ""
        ' For income and expense this is the item text; in deposit mode it is the bank ROWID from
        ' RadioButton3's list.
        Dim strItem As String = cboItem.SelectedValue
        Dim strTYPE As String = ""
        If RadioButton1.Checked = True Then
            strTYPE = "01"
        ElseIf RadioButton2.Checked = True Then
            strTYPE = "02"
        ElseIf RadioButton3.Checked = True Then
            strTYPE = "03"
        ElseIf RadioButton4.Checked = True Then
            strTYPE = "04"
        End If
        If Trim(txtDATE_SERV.Text.Replace("_", "")).Replace("/", "") = "" Then
            strDate = ""
        Else
            Dim dateValue As Date = CDate(txtDATE_SERV.Text)
            Dim tmpDate As String = dateValue.ToString("yyyyMMdd")
            tmpDate = (tmpDate.ToString().Substring(0, 4) - 543) & tmpDate.ToString().Substring(4, 4)
            strDate = tmpDate
        End If

        ' The month's opening row (CASH_TYPE '00') must exist first, otherwise the running total
        ' would have no starting point for the month.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " acc_cash ", " WHERE STATUS_AF <> '8'  AND CASH_TYPE = '00' AND SUBSTR(DATE_SERV,1,6) = '" & strDate.ToString().Substring(0, 6) & "' ")
        If ds.Tables(0).Rows.Count = 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้ ต้องจัดทำยอดยกมาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Only one row per date, type and item is allowed, so the same item cannot be entered
        ' twice on the same day.
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " acc_cash ", " WHERE STATUS_AF <> '8'  AND DATE_SERV = '" & strDate & "' AND CASH_TYPE = '" & strTYPE & "' AND ITEM = '" & strItem & "'")
        If ds2.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The balance to build on is TOTAL of the newest active row by ROWID, as in Button1.
        Dim ds22 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TOTAL,DATE_SERV", " acc_cash ", " WHERE STATUS_AF <> '8' ORDER BY ROWID DESC LIMIT 1 ")
        If ds22.Tables(0).Rows.Count > 0 Then
            strtotal2 = ds22.Tables(0).Rows(0)("TOTAL")
            Dim sDATE_SERV2 As Date = CDate(txtDATE_SERV.Text)
            Dim tmpDate As String = sDATE_SERV2.ToString("yyyyMMdd")
            tmpDate = (tmpDate.ToString().Substring(0, 4) - 543) & tmpDate.ToString().Substring(4, 4)
            If tmpDate < ds22.Tables(0).Rows(0)("DATE_SERV") Then
                MessageBox.Show("ไม่สามารถบันทึกย้อนหลังได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' A deposit cannot exceed the cash on hand: with a balance of 5,000.00 a deposit of
            ' 6,000.00 is refused, while 1,200.00 is accepted.
            If RadioButton3.Checked = True Then
                If CDbl(txtAmount.Text) > strtotal2 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้ จำนวนเงินไม่พอ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
        End If

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        ' A document number is required only for income rows.
        If RadioButton1.Checked = True And txtPaper.Text = "" Then
            MessageBox.Show("กรุณากำหนดที่เอกสารก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPaper.Select()
            Exit Sub
        End If
        If txtProvider.Text.Trim = "" Then
            MessageBox.Show("กรุณากำหนดผู้บันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtProvider.Select()
            Exit Sub
        End If

        Dim sDATE_SERVaf As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10)

        Dim strpaper As String = txtPaper.Text
        Try
            If RadioButton1.Checked = True Then
                strtotal = strtotal2 + CDbl(txtAmount.Text)
                ' Assigning the 0.00 text back to the Double rounds the total to two decimals, so
                ' 1234.567 becomes 1234.57.
                strtotal = strtotal.ToString("0.00")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash (DATE_SERV,CASH_TYPE,ITEM,PAPER,MONEY_IN,MONEY_OUT,MONEY_BANK,TOTAL,PROVIDER,USER_REC,D_UPDATE,STATUS_AF)", "'" & strDate & "','" & strTYPE & "','" & strItem & "','" & strpaper & "','" & CDbl(txtAmount.Text).ToString("0.00") & "','','','" & strtotal.ToString("0.00") & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1'")
                ' Also saves the day's payer breakdown from the Panel1 boxes into acc_income.
                Add_income()
            ElseIf RadioButton2.Checked = True Then
                strtotal = strtotal2 + CDbl(txtAmount.Text)
                strtotal = strtotal.ToString("0.00")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash (DATE_SERV,CASH_TYPE,EITEM,PAPER,MONEY_IN,MONEY_OUT,MONEY_BANK,TOTAL,PROVIDER,USER_REC,D_UPDATE,STATUS_AF)", "'" & strDate & "','" & strTYPE & "','" & strItem & "','" & strpaper & "','','" & CDbl(txtAmount.Text).ToString("0.00") & "','','" & strtotal.ToString("0.00") & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1'")
            ElseIf RadioButton3.Checked = True Then
                ' A deposit lowers the cash balance and is stored in MONEY_BANK: a balance of
                ' 5,000.00 and a deposit of 1,200.00 give a TOTAL of 3,800.00.
                strtotal = strtotal2 - CDbl(txtAmount.Text)
                strtotal = strtotal.ToString("0.00")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash (DATE_SERV,CASH_TYPE,ITEM,PAPER,MONEY_IN,MONEY_OUT,MONEY_BANK,TOTAL,PROVIDER,USER_REC,D_UPDATE,STATUS_AF)", "'" & strDate & "','" & strTYPE & "','นำฝาก','" & strpaper & "','','','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & strtotal.ToString("0.00") & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1'")


                ' The newest active ROWID is taken as the row just inserted and written as REF_ID
                ' on the bank movement, which links the two rows; cmdSave and cmdDel find the bank
                ' row through REF_ID with SUB_TYPE '05'.
                Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " acc_cash ", " WHERE STATUS_AF <> '8' ORDER BY ROWID DESC LIMIT 1 ")
                Dim AF_ID As String = ""
                AF_ID = ds3.Tables(0).Rows(0)("ROWID")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_bank_data (DATE_SERV,MTYPE,SUB_TYPE,BANK_ID,PAPER,AMOUNT,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,REF_ID,REMARK)", "'" & strDate & "','1','05','" & cboItem.SelectedValue & "','" & strpaper & "','" & CDbl(txtAmount.Text).ToString("0.00") & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1','" & AF_ID & "','นำฝากเงินสด'")
            ElseIf RadioButton4.Checked = True Then
                ' A type-04 row records no movement and repeats the previous balance as its TOTAL.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_cash (DATE_SERV,CASH_TYPE,ITEM,PAPER,MONEY_IN,MONEY_OUT,MONEY_BANK,TOTAL,PROVIDER,USER_REC,D_UPDATE,STATUS_AF)", "'" & strDate & "','" & strTYPE & "','','','','','','" & strtotal2.ToString("0.00") & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1'")

            End If
        Catch ex As Exception

        End Try
        Panel1.Visible = False
        txtPaper.Text = ""
        txtAmount.Text = "0.00"
        showPaper()
        Showdata()
    End Sub

    ''' <summary>
    ''' Saves the day's income breakdown (document, the four payer group amounts, provider) into
    ''' acc_income for the date in the date box: an existing active row for that date is updated,
    ''' otherwise a new row is inserted with INCOME_TYPE '1' and HOSPCODE vHcode. It relies on the
    ''' boxes filled by cmdProcess_Click, so that button has to be used before adding income.
    ''' </summary>
    Private Sub Add_income()
        Dim sDATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        sDATE_SERV = (sDATE_SERV.ToString().Substring(0, 4) - 543) & sDATE_SERV.ToString().Substring(4, 4)

        Dim strDATE_SERV As String = sDATE_SERV
        Dim sDATE_SERVaf As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10)

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_income", " WHERE DATE_SERV = '" & strDATE_SERV & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "PAPER = '" & txtPaper.Text & "',OFC = '" & CDbl(txtOFC.Text).ToString("0.00") & "',OFC2 = '" & CDbl(txtOFC2.Text).ToString("0.00") & "',PAY = '" & CDbl(txtPAY.Text).ToString("0.00") & "',OTHER = '" & CDbl(txtOther.Text).ToString("0.00") & "',PROVIDER = '" & txtProvider.Text & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " DATE_SERV = '" & strDATE_SERV & "' AND STATUS_AF <> '8'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_income (DATE_SERV,HOSPCODE,INCOME_TYPE,PAPER,OFC,OFC2,PAY,OTHER,PROVIDER,USER_REC,D_UPDATE,STATUS_AF)", "'" & strDATE_SERV & "','" & vHcode & "','1','" & txtPaper.Text & "','" & CDbl(txtOFC.Text).ToString("0.00") & "','" & CDbl(txtOFC2.Text).ToString("0.00") & "','" & CDbl(txtPAY.Text).ToString("0.00") & "','" & CDbl(txtOther.Text).ToString("0.00") & "','" & txtProvider.Text & "','" & vUSERID & "','" & sDATE_SERVaf & "','1'")

        End If

    End Sub

    Private Sub cboPaper_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPaper.SelectionChangeCommitted
        txtPaper.Text = cboPaper.SelectedValue
        txtPaper.Select()
    End Sub

    ''' <summary>
    ''' The type-4 mode loads the ITEM '4' list, clears the document and disables item editing.
    ''' </summary>
    Private Sub RadioButton4_Click(sender As Object, e As EventArgs) Handles RadioButton4.Click
        cmdAdd2.Enabled = False
        cmdDel2.Enabled = False
        ShowItem()
        cboItem.Focus()
        txtPaper.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes the selected item from acc_cash_item; the reserved item text is excluded in the
    ''' WHERE clause so it can never be removed here.
    ''' </summary>
    Private Sub cmdDel2_Click(sender As Object, e As EventArgs) Handles cmdDel2.Click
        Try
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("acc_cash_item", " WHERE DATA_TEXT = '" & cboItem.SelectedValue & "' AND DATA_TEXT <> 'ค่ายา/ค่าบริการ' ")
        Catch ex As Exception

        End Try
        ShowItem()
    End Sub

    ''' <summary>
    ''' Remembers the clicked row's ROWID and CASH_TYPE and copies its amount from the column for
    ''' that type (deposit, income or expense). Delete is enabled only for the newest active row,
    ''' because each later TOTAL is built from the row before it. Expense rows are an exception:
    ''' they always get Delete and never Save. The row's stored document number is loaded for
    ''' editing.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim listItem As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = listItem.SubItems(0).Text
            tmpTYPE = listItem.SubItems(9).Text
            If tmpTYPE = "03" Then
                txtAmount.Text = listItem.SubItems(5).Text
            ElseIf tmpTYPE = "01" Then
                txtAmount.Text = listItem.SubItems(6).Text
            ElseIf tmpTYPE = "02" Then
                txtAmount.Text = listItem.SubItems(7).Text
            End If
        Next

        ' MAX(ROWID) is compared with the hidden ROWID text; the two are equal only when the
        ' clicked row is the newest active entry.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(ROWID) AS ROWID", "acc_cash ", " WHERE STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            If ds.Tables(0).Rows(0)("ROWID") = tmpROWID Then
                cmdDel.Enabled = True
                cmdSave.Enabled = True
            Else
                cmdDel.Enabled = False
                cmdSave.Enabled = True
            End If
        Else
            cmdDel.Enabled = False
            cmdSave.Enabled = True
        End If

        Dim rs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_cash ", " WHERE ROWID = '" & tmpROWID & "'")
        If Not IsDBNull(rs.Tables(0).Rows(0)("PAPER")) Then
            txtPaper.Text = rs.Tables(0).Rows(0)("PAPER")
        End If
        If tmpTYPE = "02" Then
            cmdDel.Enabled = True
            cmdSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves only a changed document number for the selected row, and copies it to the bank
    ''' movement linked by REF_ID when the row is a deposit; amounts and dates are never edited
    ''' here.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim sDATE_SERVaf As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_cash", "PAPER = '" & txtPaper.Text & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " ROWID = '" & tmpROWID & "'")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_bank_data", "PAPER = '" & txtPaper.Text & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " REF_ID = '" & tmpROWID & "' AND SUB_TYPE = '05' ")

        txtPaper.Text = ""
        txtAmount.Text = "0.00"
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        showPaper()
        Showdata()
    End Sub

    ''' <summary>
    ''' Cancels the selected row after two confirmations by setting STATUS_AF to '8', then cancels
    ''' what depends on it: the linked bank movement for a deposit, the acc_outcome row named in
    ''' REF_ID for an expense, or the day's acc_income figures for income. The income date comes
    ''' from the date box, not from the cancelled row.
    ''' </summary>
    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        Dim sDATE_SERV As String = ""
        If Trim(txtDATE_SERV.Text.Replace("_", "")).Replace("/", "") = "" Then
            sDATE_SERV = ""
        Else
            Dim sDATE_SERV2 As Date = CDate(txtDATE_SERV.Text)
            Dim tmpDate As String = sDATE_SERV2.ToString("yyyyMMdd")
            tmpDate = (tmpDate.ToString().Substring(0, 4) - 543) & tmpDate.ToString().Substring(4, 4)
            sDATE_SERV = tmpDate
        End If

        If MessageBox.Show("ยืนยันการยกเลิกข้อมูล หากยืนยันกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("ยืนยันการยกเลิกข้อมูลอีกครั้ง หากยืนยันกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            Dim sDATE_SERVaf As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString().Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_cash", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " ROWID = '" & tmpROWID & "'")
            If tmpTYPE = "03" Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_cash ", " WHERE ROWID = '" & tmpROWID & "'")
                Dim moneyBank As String = ds.Tables(0).Rows(0)("MONEY_BANK")
                Dim D_UPDATE As String = ds.Tables(0).Rows(0)("D_UPDATE")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_bank_data", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " REF_ID = '" & tmpROWID & "' AND SUB_TYPE = '05' ")
            ElseIf tmpTYPE = "02" Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("REF_ID", "acc_cash ", " WHERE ROWID = '" & tmpROWID & "'")
                Dim REFID As String = ds.Tables(0).Rows(0)("REF_ID")
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_outcome", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " ROWID = '" & REFID & "'")
            ElseIf tmpTYPE = "01" Then
                ' If the day's income row also holds PP, UC, SSS or INTEREST values, only the four
                ' fields written by Add_income are emptied so those values survive; otherwise the
                ' whole income row is cancelled.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "acc_income ", " WHERE DATE_SERV = '" & sDATE_SERV & "' AND (IFNULL(PP,'') <> '' OR IFNULL(UC,'') <> '' OR IFNULL(SSS,'') <> '' OR IFNULL(INTEREST,'') <> '' ) AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count > 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "OFC = '',OFC2 = '',PAY = '',OTHER = '',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " DATE_SERV = '" & sDATE_SERV & "' AND STATUS_AF <> '8' ")
                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_income", "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & sDATE_SERVaf & "'", " DATE_SERV = '" & sDATE_SERV & "' AND STATUS_AF <> '8' ")
                End If

            End If
            txtPaper.Text = ""
            txtAmount.Text = "0.00"
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            showPaper()
            Showdata()
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Shows the month list as a printed report: rptCash.rdlc is loaded from the Reports folder
    ''' under the program's start-up path and fed dsRpt's table. The data source name DataSet10F
    ''' must match the dataset name inside the report definition. When ClsLicense.strForTest is "1"
    ''' the report is prepared but not shown.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Dim frmReportView As New frmReportView
        Dim reportParameter_RateId = New ReportParameter("RateId")
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCash.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet10F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
            Exit Sub
        End If
        frmReportView.ShowDialog()

    End Sub

    ''' <summary>
    ''' Puts the search period into sDATE_SERV and sDATE_SERV2, which are declared outside this
    ''' class, opens frmSearchPay, and clears both once the dialog closes, so they hold values only
    ''' while it is open. Without CheckBox1 only sDATE_SERV is set, as a yyyyMMdd day; with it both
    ''' hold a date plus the time digits.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        sDATE_SERV = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        If CheckBox1.Checked = True Then
            sDATE_SERV2 = (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & DateTimePicker3.Text.Replace(":", "")
            sDATE_SERV = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & DateTimePicker3.Text.Replace(":", "")
        End If
        Dim obj As New frmSearchPay
        obj.ShowDialog()
        sDATE_SERV = ""
        sDATE_SERV2 = ""
    End Sub

    ''' <summary>
    ''' Turning on the range sets its start to the day before the end date and its time to vOUTTIME
    ''' read as HHmm, so "1630" gives 16:30 on the end date.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            Dim dtm As Date = DateTimePicker1.Value
            Panel2.Enabled = True
            DateTimePicker2.Value = DateTimePicker1.Value.AddDays(-1)
            DateTimePicker3.Value = New Date(dtm.Year, dtm.Month, dtm.Day, vOUTTIME.Substring(0, 2), vOUTTIME.Substring(2, 2), 0)
        Else
            Panel2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the range time to vOUTTIME on the end date without changing the start day.
    ''' </summary>
    Private Sub CheckBox2_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            Dim dtm As Date = DateTimePicker1.Value
            DateTimePicker3.Value = New Date(dtm.Year, dtm.Month, dtm.Day, vOUTTIME.Substring(0, 2), vOUTTIME.Substring(2, 2), 0)
        End If
    End Sub
End Class
