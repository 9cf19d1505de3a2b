' Lists service dates and their appointment dates stored in n_fpappoint, lets the user add a new
' pair, and deletes a pair on double-click. Load builds the columns and calls showData, which
' queries rows from the current system date onward and passes them to DisplayData for drawing.
' Every add or delete ends by calling showData again, so the list always mirrors the table. Years
' stored and queried in the table are 543 lower than those typed and shown, so each read adds 543
' and each write or query subtracts it. Dates come either typed as dd/MM/yyyy or copied from a
' picker, and Enter moves focus from service date to appointment date to the Add button.
Option Strict Off
Option Explicit On
Public Class frmFPappoint

    Private Sub frmFPappoint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.ListView1
            ' Width 0 keeps ROWID on every item but hides it, so the delete handler can still read
            ' it back.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่บริการ", 170, HorizontalAlignment.Center)
            .Columns.Add("วันที่นัด", 170, HorizontalAlignment.Center)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        showData()
    End Sub

    Private Sub showData()
        Dim vDate As String
        Dim ds1 As DataSet
        ' Takes the first four characters as the year and lowers it by 543, keeping the MMdd part;
        ' for example "25670301" gives 2567 - 543 = 2024, so "20240301".
        vDate = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        ' The comparison is on text, which matches date order because both sides are eight-digit
        ' yyyyMMdd.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DATE_SERV,DATE_AP", "n_fpappoint", " WHERE DATE_SERV >= '" & vDate & "' ORDER BY DATE_SERV")

        ' An empty result clears the list instead of leaving rows from an earlier query on screen.
        If ds1.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds1)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        '========================================
        'Purpose : แสดงเรคคอร์ดใน ListView
        '========================================
        Dim dataRow As DataRow
        Dim itemX As ListViewItem
        Dim strArr() As String = Nothing
        Dim msg As String
        Dim DDMMYY As Date

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For Each dataRow In ds.Tables(0).Rows
                msg = ""
                If Not IsDBNull(dataRow("ROWID")) Then
                    ' The item's own text is the ROWID, which becomes SubItems(0), the hidden
                    ' first column.
                    itemX = ListView1.Items.Add(dataRow("ROWID"))
                Else
                    itemX = ListView1.Items.Add("-")
                End If

                If dataRow("DATE_SERV") <> "" Then
                    ' Reverses the query's shift; stored "20240301" becomes "25670301", is parsed
                    ' as yyyyMMdd in the current culture and is shown as day, short month and
                    ' year. The value needs at least eight characters for Substring(4, 4).
                    DDMMYY = Date.ParseExact(CStr(CDbl(dataRow("DATE_SERV").ToString.Substring(0, 4)) + 543) & dataRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    itemX.SubItems.Add(DDMMYY.ToString("d MMM yyyy"))
                Else
                    itemX.SubItems.Add("")
                End If
                If dataRow("DATE_AP") <> "" Then
                    DDMMYY = Date.ParseExact(CStr(CDbl(dataRow("DATE_AP").ToString.Substring(0, 4)) + 543) & dataRow("DATE_AP").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    itemX.SubItems.Add(DDMMYY.ToString("d MMM yyyy"))
                Else
                    itemX.SubItems.Add("")
                End If

                'highlight every other Row
                If itemX.Index Mod 2 = 0 Then
                    ' Rows 0, 2, 4 and so on get the tint, giving alternating bands.
                    itemX.BackColor = Color.MintCream
                End If
            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtDATE_SERV_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Removing "/" and "_" strips the input template, so a box holding only that
                ' template counts as empty and is let through without checking.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        Exit Sub
                    End If
                    ' Only a valid date moves focus on, so Enter steps through the fields in
                    ' order.
                    txtDATE_SERV2.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker1.LostFocus
        ' Leaving the picker copies its date into the text box in the same dd/MM/yyyy form a user
        ' would type.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtDATE_SERV2.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDATE_SERV2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDATE_SERV2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV2.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV2.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV2.Clear()
                        txtDATE_SERV2.BackColor = Color.LightPink
                        Exit Sub
                    End If
                    ' The last field in the chain hands focus to Add, so Enter can then save.
                    cmdAdd.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DateTimePicker2_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker2.LostFocus
        txtDATE_SERV2.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        cmdAdd.Focus()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        txtDATE_SERV2.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker2_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV2.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
                cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Dim dtDate As Date
        Dim vDate_Serv As String
        Dim vDate_Ap As String
        Dim ds1 As DataSet

        ' Both dates are required; the missing one gets focus so the user can fill it in.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่รับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If
        If txtDATE_SERV2.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันที่นัดหมายก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV2.Select()
            Exit Sub
        End If
        ' With Option Strict Off the text is converted to a Date using the current culture's date
        ' rules.
        dtDate = txtDATE_SERV.Text
        vDate_Serv = dtDate.ToString("yyyyMMdd")
        ' Same year shift as showData on the text form; 01/03/2567 gives "25670301" and then
        ' "20240301".
        vDate_Serv = CStr(CDbl(vDate_Serv.ToString.Substring(0, 4)) - 543) & vDate_Serv.ToString.Substring(4, 4)

        dtDate = txtDATE_SERV2.Text
        ' Shifts the Date itself before formatting; AddYears turns 29 February into 28 February
        ' when the target year is not a leap year.
        dtDate = dtDate.AddYears(-543)
        vDate_Ap = dtDate.ToString("yyyyMMdd")

        ' Only the service date is checked, so each service date can hold at most one appointment.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DATE_SERV,DATE_AP", "n_fpappoint", " WHERE DATE_SERV = '" & vDate_Serv & "' ORDER BY DATE_SERV")
        If ds1.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการกำหนดไว้แล้วไม่สามารถบันทึกได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            ' The stored values are the shifted eight-digit strings, matching the form that
            ' showData queries.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_fpappoint (DATE_SERV,DATE_AP)", "'" & vDate_Serv & "','" & vDate_Ap & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception

        End Try

        ' Reloads the list whether or not the insert succeeded.
        showData()
    End Sub

    Private Sub cmdDATE_SERV_Click(sender As Object, e As EventArgs) Handles cmdDATE_SERV.Click
        ' Only shows the picker; its ValueChanged and LostFocus handlers fill the text box.
        DateTimePicker1.Visible = True
    End Sub

    Private Sub cmdDATE_SERV2_Click(sender As Object, e As EventArgs) Handles cmdDATE_SERV2.Click
        DateTimePicker2.Visible = True
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim vRowId As String = ""

        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            With Me.ListView1.SelectedItems(i)
                ' With several rows selected, the ROWID of the last one is kept.
                vRowId = .SubItems(0).Text
            End With
        Next
        If MessageBox.Show("คุณต้องการลบข้อมูลใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.Yes Then
            ' Removes the row only after the user answers Yes; the list is reloaded either way.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_fpappoint", " WHERE ROWID = '" & vRowId & "'")
        End If
        showData()
    End Sub
End Class
