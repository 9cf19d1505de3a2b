' Checks data quality for each configured file and reports the results in lists and charts. On
' load, three lists are set up and the first one is filled with the distinct file names from
' l_configcheck. When ckType2 is "1", the check summary runs straight away. The summary goes
' through every listed file and reads the counts left in the shared fields tmpAmount and
' tmpAmountNo. It then shows each file's pass rate in Chart1 and the combined pass and fail split
' in Chart2. vAutoSend chooses which timer starts, and in auto-send mode the summary also sets
' tmpStep2 once it finishes.
Imports ClsBusiness
Imports ClsBusinessEntity
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO.Ports
Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data

Partial Public Class frmCheckData
    Inherits System.Windows.Forms.Form

    Private Sub frmCheckData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label3.Text = ""

        With ListView1
            .Columns.Add("แฟ้ม", 160, System.Windows.Forms.HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("ERROR CODE", 100, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 80, System.Windows.Forms.HorizontalAlignment.Right)
            .Columns.Add("ความหมาย", 500, System.Windows.Forms.HorizontalAlignment.Left)
            .Columns.Add("คำแนะนำ", 500, System.Windows.Forms.HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("แฟ้ม", 150, System.Windows.Forms.HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 80, System.Windows.Forms.HorizontalAlignment.Right)
            .Columns.Add("ไม่ผ่าน", 80, System.Windows.Forms.HorizontalAlignment.Right)

        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        Call ShowData()


        ' The check summary runs while ListView1 is still filled from ShowData. The rows are
        ' ticked only after it returns.
        If ckType2 = "1" Then
            optChk2.Checked = True
            ShowDataCheck()
            chkAll.Checked = True
            For intI As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(intI).Checked = True
            Next
        End If

        ' Exactly one timer is enabled: Timer1 in auto-send mode, and Timer2 otherwise.
        If vAutoSend = "1" Then
            Timer1.Enabled = True
        Else
            Timer2.Enabled = True
        End If
    End Sub

    Private Sub ShowData()
        Dim ds As New DataSet
        ' The GROUP BY makes each M_TABLE value appear only once. ORDER BY sorts the list by name.
        ds = Lc_Business.SELECT_TABLE("M_TABLE", "l_configcheck", " GROUP BY m_TABLE ORDER BY m_TABLE  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    Private Sub ShowDataCheck()
        Chart1.Series("Series1").Points.Clear()
        ' These fields hold running totals, so every run starts them from zero. Without the reset,
        ' a second run would add onto the first run's numbers.
        tmpAmountAll = 0
        tmpAmountNo = 0
        tmpAmount = 0
        tmpAmountNoSum = 0
        ListView3.Items.Clear()
        ' With optChk3, the fail column gets width 0. It still exists and still holds values, but
        ' it is hidden, and the amount column is made wider.
        If optChk3.Checked = True Then
            ListView3.Columns.Clear()
            With ListView3
                .Columns.Add("แฟ้ม", 150, System.Windows.Forms.HorizontalAlignment.Center)
                .Columns.Add("จำนวน", 160, System.Windows.Forms.HorizontalAlignment.Right)
                .Columns.Add("ไม่ผ่าน", 0, System.Windows.Forms.HorizontalAlignment.Right)

            End With
            ListView3.View = View.Details
            ListView3.GridLines = True
        Else
            ListView3.Columns.Clear()
            With ListView3
                .Columns.Add("แฟ้ม", 150, System.Windows.Forms.HorizontalAlignment.Center)
                .Columns.Add("จำนวน", 80, System.Windows.Forms.HorizontalAlignment.Right)
                .Columns.Add("ไม่ผ่าน", 80, System.Windows.Forms.HorizontalAlignment.Right)

            End With
            ListView3.View = View.Details
            ListView3.GridLines = True
        End If
        For intI As Integer = 0 To ListView1.Items.Count - 1
            tmpFileCheck = ListView1.Items(intI).SubItems.Item(0).Text

            ' After this call, tmpAmount and tmpAmountNo are read as this file's total rows and
            ' failed rows.
            Call CheckAmount(tmpFileCheck)
            Dim lvItem3 As ListViewItem
            lvItem3 = New ListViewItem
            lvItem3.UseItemStyleForSubItems = False
            lvItem3.Text = tmpFileCheck
            lvItem3.SubItems.Add(tmpAmount.ToString("#,##0"))
            lvItem3.SubItems.Add(tmpAmountNo.ToString("#,##0"))
            tmpAmountNoSum = tmpAmountNoSum + tmpAmountNo
            TextBox2.Text = tmpAmountNoSum
            ListView3.Items.Add(lvItem3)


            ' Files with no rows are left out of Chart1, so the division never uses zero. Example:
            ' 200 rows with 50 failures gives (200-50)*100/200, which is "75.00".
            If tmpAmount <> 0 Then
                If tmpAmountNo <> 0 Then
                    Chart1.Series("Series1").Points.AddXY(tmpFileCheck, ((tmpAmount - tmpAmountNo) * 100 / tmpAmount).ToString("0.00"))
                Else
                    Chart1.Series("Series1").Points.AddXY(tmpFileCheck, 100.0)
                End If
            End If

            ' This reads back the amount already shown in this row. ListView3 was cleared before
            ' the loop and gets one item per pass, so intI points at the row just added.
            tmpAmountAll = tmpAmountAll + ListView3.Items(intI).SubItems(1).Text

            'chart2
            If tmpAmountAll <> 0 Then
                ' Chart2 is cleared and rebuilt on every pass using the running totals, so after
                ' the last file it shows the overall split. Example: 1000 rows with 100 failures
                ' plots "90.00" as pass and "10.00" as fail.
                Chart2.Series("Series1").Points.Clear()
                Chart2.Series("Series1").Points.AddXY("ผ่าน", ((tmpAmountAll - tmpAmountNoSum) * 100 / tmpAmountAll).ToString("0.00"))
                Chart2.Series("Series1").Points.AddXY("ไม่ผ่าน", (tmpAmountNoSum * 100 / tmpAmountAll).ToString("0.00"))
            Else
                Chart2.Series("Series1").Points.Clear()
            End If
        Next

        ' In manual mode, tmpStep2 is left unchanged.
        If vAutoSend = "1" Then
            tmpStep2 = "1"

        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Try
            ListView1.Items.Clear()
            ' BeginUpdate and EndUpdate stop the list from redrawing after each item is added.
            ListView1.BeginUpdate()
            Dim lvItem As ListViewItem
            For intI As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim MyRow As DataRow = ds.Tables(0).Rows(intI)
                ' A null M_TABLE still gets a row, with empty text, so row positions match the
                ' dataset rows.
                If Not IsDBNull(MyRow("M_TABLE")) Then
                    lvItem = ListView1.Items.Add(CType(MyRow, DataRow)("M_TABLE"))
                Else
                    lvItem = ListView1.Items.Add("")
                End If
                ' Every row with an even index is tinted to make the list easier to read.
                If (lvItem.Index Mod 2 = 0) Then
                    lvItem.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click

        ' Every item's check box is set to match chkAll, which checks or unchecks the whole list.
        If chkAll.Checked = True Then
            For intI As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(intI).Checked = True
            Next
        Else
            For intI As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(intI).Checked = False
            Next

        End If

    End Sub


    Private Sub UpdateLABFU()
        Dim ds As New DataSet
        ' Only price rows with both a new code and an old code are used for the remapping.
        ds = Lc_Business.SELECT_SQL(" SELECT LABFU_CODE,OLD_CODE,LAB_CODE FROM l_labprice WHERE IFNULL(LABFU_CODE,'') <> '' AND IFNULL(OLD_CODE,'') <> '' ")
        If ds.Tables(0).Rows.Count > 0 Then
            For intI As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim tmpLab As String = ds.Tables(0).Rows(intI)("OLD_CODE")
                ' In m_labfu, the old test code is replaced with LABFU_CODE, and LAB_CODE is
                ' updated in the same statement. Each value passes through SqlText before it is
                ' placed into the SQL text.
                Call Lc_BusinessEntity.Updatem_table(" m_labfu", "LABTEST = '" & SqlText(ds.Tables(0).Rows(intI)("LABFU_CODE")) & "',LAB_CODE = '" & SqlText(ds.Tables(0).Rows(intI)("LAB_CODE")) & "'", " LABTEST = '" & SqlText(tmpLab) & "'")
            Next
        End If

        ' This pass runs after the remapping, so its LABTEST filter matches the codes that were
        ' just written.
        Dim ds1 As New DataSet
        ds1 = Lc_Business.SELECT_SQL(" SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(LABFU_CODE,'') <> '' AND RESULT_TYPE = '0' ")
        If ds1.Tables(0).Rows.Count > 0 Then
            For intI As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                Dim tmpLab2 As String = ds1.Tables(0).Rows(intI)("LABFU_CODE")
                ' For RESULT_TYPE '0' tests, LABRESULT is rewritten with two decimal places. Only
                ' rows with STATUS_AF '0' are changed.
                Call Lc_BusinessEntity.Updatem_table(" m_labfu", "LABRESULT = FORMAT(LABRESULT,2) ", " LABTEST = '" & SqlText(tmpLab2) & "' AND STATUS_AF = '0' ")
            Next
        End If
    End Sub


End Class
