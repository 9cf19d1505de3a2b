''' <summary>
''' Shows a person's breast examination records from table n_breast, filtered by pPID, and lets the
''' user add a dated result or soft-delete a selected one. ShowData queries the rows that are not
''' deleted and hands them to DisplayData, which fills ListView1. Adding and deleting both write
''' through the business-entity layer, then call ClearData2 and ShowData to refresh the list.
''' Clicking a row loads its date, result and ROWID into the inputs and into tmpRowID, which
''' cmdDel_Click uses, so a row must be clicked before deleting. Stored years are 543 lower than the
''' years shown or typed: reads add 543 and writes subtract it.
''' </summary>
Public Class frmBreastService
    ''' <summary>
    ''' ROWID of the last clicked row. Only ListView1Action sets it and only cmdDel_Click reads it;
    ''' it stays empty until a row is clicked.
    ''' </summary>
    Dim tmpRowID As String = ""
    Private Sub frmBreastService_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Me.Text = Me.Text & " (" & sName & ")"
        ' Both buttons start disabled. ShowData turns cmdAdd on, and cmdDel stays off until a row
        ' is clicked.
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        With ListView1
            ' The zero-width columns hide the raw ROWID, DATE_SERV and RESULT values.
            ' ListView1Action reads them back by sub-item index 0, 1 and 4, so this column order
            ' must not change.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Call ShowData()
    End Sub

    Private Sub ShowData()
        Dim xSql As String
        ' STATUS_AF '8' marks rows deleted by cmdDel_Click, so they are left out here; the newest
        ' service date comes first.
        xSql = " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC "
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_breast", xSql)
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ' cmdAdd is enabled in both branches. cmdDel is turned off after every refresh and
            ' waits for a new row click.
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
        Else
            Label2.Text = "จำนวน 0 รายการ"
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim StrDate As String
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For intRowIndex As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dRow As DataRow = ds.Tables(0).Rows(intRowIndex)
                Dim lvi As ListViewItem
                lvi = ListView1.Items.Add(dRow("ROWID"))
                If dRow("DATE_SERV") <> "" Then
                    lvi.SubItems.Add(dRow("DATE_SERV"))
                    ' The stored year is raised by 543 before parsing with the current culture.
                    ' For example, "20240315" becomes 2024+543 = 2567 & "0315", giving "25670315",
                    ' which is then shown in "d MMM yyyy" form.
                    StrDate = CDbl(dRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & dRow("DATE_SERV").ToString.Substring(4, 4)
                    Dim dDate As Date = Date.ParseExact(StrDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    lvi.SubItems.Add(dDate.ToString("d MMM yyyy"))
                Else
                    lvi = ListView1.Items.Add("")
                    lvi.SubItems.Add("")
                End If
                ' RESULT "1" shows the normal label, "2" the abnormal label, and any other code a
                ' blank. The raw code still goes into hidden column 4, which ListView1Action
                ' reads.
                If Not IsDBNull(dRow("RESULT")) Then
                    Select Case dRow("RESULT")
                        Case "1"
                            lvi.SubItems.Add("ปกติ")
                        Case "2"
                            lvi.SubItems.Add("ผิดปกติ")
                        Case Else
                            lvi.SubItems.Add("")
                    End Select
                    lvi.SubItems.Add(dRow("RESULT"))
                Else
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(dRow("D_UPDATE")) Then
                    If dRow("D_UPDATE") <> "" Then
                        ' The first 8 characters, with the year plus 543, are parsed first so that
                        ' CheckDate can vet the date part. Only if that passes is the full
                        ' 14-character yyyyMMddHHmmss value parsed and shown with the time;
                        ' otherwise the cell is blank.
                        Dim dDate As Date = Date.ParseExact(CDbl(dRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & dRow("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim tDate As Boolean = CheckDate(dDate.ToString("dd/MM/yyyy"))
                        If tDate = False Then
                            lvi.SubItems.Add("")
                        Else
                            dDate = Date.ParseExact(CDbl(dRow("D_UPDATE").ToString.Substring(0, 4)) + 543 & dRow("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                            lvi.SubItems.Add(dDate.ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("")
                End If
                ' Even-indexed rows get a MintCream stripe. The STATUS_AF test comes after it, so
                ' rows with status '0' show orange whatever their stripe.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                If dRow("STATUS_AF") = "0" Then
                    lvi.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            ' Key code 13 is Enter.
            If e.KeyCode = 13 Then
                ' Removing "/" and "_" makes a box holding only separators or prompt characters
                ' count as empty. In that case validation is skipped and focus simply moves to
                ' txtRESULT.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    Dim tDate As Boolean = CheckDate(txtDATE_SERV.Text)
                    If tDate = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Return
                    Else
                        ' The text is converted to a Date with the current culture. The date is
                        ' then moved back 543 years before CheckDateToday compares it as yyyyMMdd;
                        ' a false result rejects the date.
                        Dim dIniDate As Date = txtDATE_SERV.Text
                        Dim dSerachDate As Date
                        dSerachDate = dIniDate.AddYears(-543)
                        tDate = CheckDateToday(dSerachDate.ToString("yyyyMMdd"))
                        If tDate = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Return
                        End If
                    End If
                End If
                txtRESULT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDATE_SERV_Leave(sender As Object, e As EventArgs) Handles txtDATE_SERV.Leave
        ' Runs the same two checks as the Enter handler. On failure it clears and colours the box,
        ' but it does not reselect it.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            Dim tDate As Boolean = CheckDate(txtDATE_SERV.Text)
            If tDate = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Return
            Else
                Dim dIniDate As Date = txtDATE_SERV.Text
                Dim dSerachDate As Date
                dSerachDate = dIniDate.AddYears(-543)
                tDate = CheckDateToday(dSerachDate.ToString("yyyyMMdd"))
                If tDate = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                    Return
                End If
            End If
        End If
    End Sub

    Private Sub cmdDATE_SERV_Click(sender As System.Object, e As System.EventArgs) Handles cmdDATE_SERV.Click
        ' The picker stays hidden until this button is pressed. Its Enter, ValueChanged and
        ' LostFocus handlers each copy its value into txtDATE_SERV as dd/MM/yyyy.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = 13 Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ' Leaving the picker also moves the user on to the result field.
        txtRESULT.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtRESULT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRESULT.KeyDown
        If e.KeyCode = 13 Then
            ' Only "1" or "2" is accepted. A valid code ticks the matching radio button and moves
            ' focus to cmdAdd; any other code shows an error and keeps focus here.
            If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                Select Case txtRESULT.Text
                    Case "1"
                        optResult1.Checked = True
                    Case "2"
                        optResult2.Checked = True
                End Select
                cmdAdd.Focus()
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
            End If
        End If
    End Sub

    Private Sub txtRESULT_Leave(sender As Object, e As EventArgs) Handles txtRESULT.Leave
        ' Stripping "_" lets a box that holds only prompt characters pass without an error.
        If txtRESULT.Text.Replace("_", "") <> "" Then
            If txtRESULT.Text = "1" Or txtRESULT.Text = "2" Then
                Select Case txtRESULT.Text
                    Case "1"
                        optResult1.Checked = True
                    Case "2"
                        optResult2.Checked = True
                End Select
            Else
                MessageBox.Show("บันทึกผลการตรวจไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtRESULT.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking a radio button writes its code back into txtRESULT, keeping the text box and the
    ''' buttons in step.
    ''' </summary>
    Private Sub optResult1_Click(sender As Object, e As EventArgs) Handles optResult1.Click
        If optResult1.Checked = True Then
            txtRESULT.Text = "1"
        End If
    End Sub

    Private Sub optResult2_Click(sender As Object, e As EventArgs) Handles optResult2.Click
        If optResult2.Checked = True Then
            txtRESULT.Text = "2"
        End If
    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        ' Only an empty result is blocked here. The date in txtDATE_SERV is converted with the
        ' current culture on the next lines.
        If txtRESULT.Text = "" Then
            MessageBox.Show("บันทึกผลการตรวจก่อน!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRESULT.Select()
            Return
        End If
        Dim DATE_SERV As String, RESULT As String, D_UPDATE As String
        Dim dDate2 As Date = txtDATE_SERV.Text
        DATE_SERV = dDate2.ToString("yyyyMMdd")
        ' This is the inverse of DisplayData. For example, a typed date formatted as "25670315"
        ' gives 2567-543 = 2024 & "0315", which is stored as "20240315".
        DATE_SERV = CDbl(DATE_SERV.ToString.Substring(0, 4)) - 543 & DATE_SERV.ToString.Substring(4, 4)
        RESULT = txtRESULT.Text
        ' Takes the year from the first 4 characters of the server time and subtracts 543. It
        ' appends the next 10 characters (month through second) to form the 14-character D_UPDATE
        ' value.
        D_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Blocks a second record for the same person and service date. Rows marked '8' are
        ' ignored, so a deleted date can be entered again.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("n_breast", "WHERE PID = '" & pPID & "' AND DATE_SERV = '" & DATE_SERV & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!! ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' New rows are written with STATUS_AF '2', and HOSPCODE and USER_REC are taken from
            ' shared values.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_breast (HOSPCODE,PID,DATE_SERV,RESULT,D_UPDATE,USER_REC,STATUS_AF)", _
            "'" & vHcode & "','" & pPID & "','" & DATE_SERV & "','" & RESULT & "','" & D_UPDATE & "','" & vUSERID & "','2'")
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            Call ClearData2()
            Call ShowData()
        End If
    End Sub
    Private Sub ClearData2()
        txtRESULT.Text = ""
        optResult1.Checked = False
        optResult2.Checked = False
    End Sub

    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        ' Only an answer of No stops the delete; Yes goes ahead.
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Return
        End If
        Dim D_UPDATE As String, STATUS_AF As String
        D_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Soft delete: the row stays in the table, but status '8' hides it from ShowData and from
        ' the duplicate check in cmdAdd_Click.
        STATUS_AF = "8"
        ' Updates only the row whose ROWID was stored in tmpRowID by the last row click, and
        ' records the time and user of the change.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_breast", " STATUS_AF = '" & STATUS_AF & "', D_UPDATE = '" & D_UPDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpRowID & "'")
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        Call ClearData2()
        Call ShowData()
    End Sub

    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    Private Sub ListView1Action()
        For Each lvi As ListViewItem In ListView1.SelectedItems
            ' Reads the raw stored date from hidden column 1 and adds 543 to the year. It then
            ' writes the date to the text box as dd/MM/yyyy, the form cmdAdd_Click converts back.
            txtDATE_SERV.Text = Date.ParseExact(CDbl(lvi.SubItems(1).Text.Substring(0, 4)) + 543 & lvi.SubItems(1).Text.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            tmpRowID = lvi.SubItems(0).Text
            txtRESULT.Text = lvi.SubItems(4).Text
        Next
        If txtRESULT.Text = "1" Then
            optResult1.Checked = True
        Else
            optResult2.Checked = True
        End If
        ' Delete becomes available only after a row click has set tmpRowID.
        cmdDel.Enabled = True
    End Sub
End Class
