''' <summary>
''' Keeps a record of NSAID and COX2 drug use and interventions for one person at the current
''' hospital code, stored in star_nsaid. On load, the form builds the list columns, fills the
''' intervention combo from star_l_intervention and resolves the person's CID from pPID. It then
''' starts a timer that tests the server connection once; if the connection works, CheckDRUG loads
''' the person's rows into ListView1 through DisplayData. Clicking a row fills the editors, cmdAdd
''' inserts a new row through SaveData, and cmdDel removes the selected row; each of these reloads
''' the list afterwards. Dates are stored as yyyyMMdd, and 543 is added to the year for display and
''' subtracted before saving.
''' </summary>
Public Class frmNSAID
    ''' <summary>
    ''' Set True by cmdAdd so SaveData takes the insert branch; SaveData resets it to False after
    ''' inserting.
    ''' </summary>
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' ROWID of the last list row clicked; cmdDel does nothing while it is empty.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' tmpConnect becomes True only when Conntest reaches the server, and gates the first
    ''' CheckDRUG. tmpCID is the person's CID, used as the key for the query and the insert.
    ''' </summary>
    Dim tmpConnect As Boolean = False : Dim tmpCID As String = ""
    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal by doubling backslashes and
    ''' single quotes, so O'Neil becomes O''Neil. A Nothing value gives an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub frmNSAID_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Column order here must match the order of SubItems.Add calls in DisplayData. ROWID has
        ' width 0, so it is hidden but still readable as SubItems(0) on click.
        Me.cboUnit.SelectedIndex = 0
        Me.Text = Me.Text & "  " & sName
        With Me.ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่", 120, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 120, HorizontalAlignment.Left)
            .Columns.Add("การใช้", 100, HorizontalAlignment.Center)
            .Columns.Add("ระยะเวลาที่ใช้", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่ intervention", 120, HorizontalAlignment.Center)
            .Columns.Add("intervention", 120, HorizontalAlignment.Center)
            .Columns.Add("ระบุ", 120, HorizontalAlignment.Left)
            .Columns.Add("หมายเหตุ", 120, HorizontalAlignment.Right)
        End With
        Me.ListView1.View = View.Details : Me.ListView1.GridLines = True
        ' An empty lookup table leaves the combo unbound, so SelectedValue later yields nothing
        ' for the intervention code.
        Dim ds As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE("*", "star_l_intervention ", " ")
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboIntervention
                .DataSource = ds.Tables(0)
                .DisplayMember = "INTERVENTION"
                .ValueMember = "INT_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' Resolved before the timer starts, because CheckDRUG, run from the first tick, filters on
        ' tmpCID.
        tmpCID = ClsBusiness.Lc_Business.SELECT_CID_PID(pPID)
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Runs its work once. The timer is switched off right after Conntest, so the inner Enabled
    ''' test is always true, and the list loads only if the connection succeeded.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call Conntest()
        Timer1.Enabled = False
        If Timer1.Enabled = False Then
            If tmpConnect = True Then
                Call CheckDRUG()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reports reachability of the database used by the ClsBusiness7 calls. On failure or exception
    ''' it shows the offline picture and message and disables the add, delete and save buttons and
    ''' GroupBox5, so no edits are attempted without a server.
    ''' </summary>
    Private Sub Conntest()
        Cursor.Current = Cursors.WaitCursor
        Dim ErrMsg As String = "", tmpHcode As String = "", HIS_ID As String = ""
        Dim tmpPrefix As String = "", tmpHospCode As String = "", Result As String = ""
        Try
        Catch ex As Exception
            Me.PictureBox2.Visible = False
            Me.PictureBox3.Enabled = True
            Me.Label9.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            Me.cmdAdd.Enabled = False
            Me.Timer1.Enabled = False
            Me.GroupBox5.Enabled = False
            Me.cmdAdd.Enabled = False
            Me.cmdDel.Enabled = False
            Me.cmdSave.Enabled = False
        End Try
        Try
            ' tmpConnect is only ever set to True here, so a failed check keeps CheckDRUG from
            ' running on the tick.
            If ClsDataAccess7.Lc_DataAcc7.getDB_Conn_db7() = True Then
                Me.PictureBox2.Enabled = True
                Me.Label9.Text = "เชื้อมต่อกับ Server ได้"
                tmpConnect = True
            Else
                Me.PictureBox2.Visible = False
                Me.PictureBox3.Visible = True
                Me.PictureBox3.Enabled = True
                Me.Label9.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
                Me.cmdAdd.Enabled = False
                Me.Timer1.Enabled = False
                Me.GroupBox5.Enabled = False
                Me.cmdAdd.Enabled = False
                Me.cmdDel.Enabled = False
                Me.cmdSave.Enabled = False
            End If
        Catch ex As Exception
            Me.PictureBox2.Visible = False
            Me.PictureBox3.Enabled = True
            Me.PictureBox3.Visible = True
            Me.Label9.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            Me.cmdAdd.Enabled = False
            Me.Timer1.Enabled = False
            Me.GroupBox5.Enabled = False
            Me.cmdAdd.Enabled = False
            Me.cmdDel.Enabled = False
            Me.cmdSave.Enabled = False
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub CheckDRUG()
        ' Joins star_l_intervention so each row carries the INTERVENTION description shown in the
        ' list. The CID and HOSPCODE values are escaped with SqlText, and the rows are ordered by
        ' service date.
        Dim ds As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE("*", " star_nsaid A JOIN star_l_intervention B ON(A.INTERVENTION_CODE = B.INT_CODE) ", " WHERE  CID = '" & SqlText(tmpCID) & "' AND HOSPCODE = '" & SqlText(vHcode) & "'  ORDER BY DATE_SERV")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
            ' Formats the count with thousands separators, e.g. 1234 rows gives "จำนวน 1,234
            ' รายการ".
            Me.Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' With no rows, the list is cleared here because DisplayData, which normally clears
            ' it, is not called.
            Me.ListView1.Items.Clear()
            Me.Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, one item per row, with subitems in the column
    ''' order set in Load. Any exception, such as a malformed date string, is shown as Error002, and
    ''' the list keeps the items added before the failure.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ArrayLastName() As String = Nothing
        Dim rowNum As Integer = 0, tmpStr As String = ""

        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For rowNum = 0 To ds.Tables(0).Rows.Count - 1
                Dim row As DataRow = ds.Tables(0).Rows(rowNum)
                ' The first column holds ROWID, the key that ListView1_Click and cmdDel use to
                ' find the record.
                Dim li As ListViewItem = ListView1.Items.Add(row("ROWID"))

                If row("DATE_SERV") <> "" Then
                    ' Adds 543 to the four-digit year before parsing with the current culture. For
                    ' example, "20240115" becomes 2024 + 543 = 2567 followed by "0115", giving
                    ' "25670115". The displayed year therefore depends on that culture's calendar.
                    li.SubItems.Add(Date.ParseExact(CDbl(row("DATE_SERV").ToString.Substring(0, 4)) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    li.SubItems.Add("")
                End If
                ' Any DTYPE other than "1" is shown as NSAID, matching the "1" or "2" written by
                ' SaveData.
                If row("DTYPE") = "1" Then
                    li.SubItems.Add("COX2")
                Else
                    li.SubItems.Add("NSAID")
                End If
                If Not IsDBNull(row("DNAME")) Then
                    li.SubItems.Add(row("DNAME"))
                Else
                    li.SubItems.Add("")
                End If
                ' Any USED value other than "1" is shown as stopped.
                If row("USED") = "1" Then
                    li.SubItems.Add("ยังใช้อยู่")
                Else
                    li.SubItems.Add("เลิกใช้แล้ว")
                End If
                If Not IsDBNull(row("TIME_USED")) Then
                    ' Duration and its unit are shown together, e.g. 3 and the selected unit text.
                    li.SubItems.Add(row("TIME_USED") & " " & row("UNIT"))
                Else
                    li.SubItems.Add("")
                End If
                If row("DATE_INTER") <> "" Then
                    li.SubItems.Add(Date.ParseExact(CDbl(row("DATE_INTER").ToString.Substring(0, 4)) + 543 & row("DATE_INTER").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(row("INTERVENTION")) Then
                    li.SubItems.Add(row("INTERVENTION"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(row("INTERVENTION_DETAIL")) Then
                    li.SubItems.Add(row("INTERVENTION_DETAIL"))
                Else
                    li.SubItems.Add("")
                End If

                If Not IsDBNull(row("REMARK")) Then
                    li.SubItems.Add(row("REMARK"))
                Else
                    li.SubItems.Add("")
                End If

                ' Shades every other row, starting with the first (index 0).
                If li.Index Mod 2 = 0 Then
                    li.BackColor = Color.MintCream
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Copies the picked date into the text box as dd/MM/yyyy, so the same CheckDate validation
        ' and later CDate parsing apply.
        Me.txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub txtDATE_SERV_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Removing the mask characters "/" and "_" tells whether the user typed anything.
                ' Blank input is not validated.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(Me.txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtDATE_SERV.Clear()
                        ' An invalid date is cleared and the box turns red, so cmdAdd's blank
                        ' check then refuses to save.
                        Me.txtDATE_SERV.BackColor = Color.Red
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtDATE_SERV_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_SERV.Leave
        ' Same check as on Enter, so an invalid date cannot be left behind when focus moves away.
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(Me.txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtDATE_SERV.Clear()
                Me.txtDATE_SERV.BackColor = Color.Red
            Else
            End If
        Else
        End If
    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        Me.txtDATE_SERV2.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub
    Private Sub txtDATE_SERV2_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV2.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(Me.txtDATE_SERV2.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtDATE_SERV2.Clear()
                        Me.txtDATE_SERV2.BackColor = Color.Red
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtDATE_SERV2_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_SERV2.Leave
        If txtDATE_SERV2.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(Me.txtDATE_SERV2.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtDATE_SERV2.Clear()
                Me.txtDATE_SERV2.BackColor = Color.Red
            Else
            End If
        Else
        End If
    End Sub
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        ' Nothing is saved unless a service date is present.
        If Me.txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            tmpAdd = True
            Call SaveData()
        End If
    End Sub
    Private Sub SaveData()
        ' CDate parses the text with the current culture, then 543 is subtracted from the year.
        ' For example, "25670115" gives 2567 − 543 = 2024, stored as "20240115", which undoes the
        ' display conversion.
        Dim iDate_serv As String = CDate(Me.txtDATE_SERV.Text).ToString("yyyyMMdd")
        iDate_serv = CDbl(iDate_serv.ToString.Substring(0, 4)) - 543 & iDate_serv.ToString.Substring(4, 4)

        ' The intervention date goes through the same conversion, so txtDATE_SERV2 must also hold
        ' a parsable date or CDate throws.
        Dim iDATE_STOP As String = CDate(Me.txtDATE_SERV2.Text).ToString("yyyyMMdd")
        iDATE_STOP = CDbl(iDATE_STOP.ToString.Substring(0, 4)) - 543 & iDATE_STOP.ToString.Substring(4, 4)

        ' Builds the update timestamp from the database clock. It takes the first four characters
        ' as the year minus 543, then the next ten characters unchanged.
        Dim tmpDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        Dim tmpDtype As String = ""
        ' optDrug1 maps to "1" (shown as COX2) and anything else to "2"; USED uses the same
        ' "1"/"2" scheme.
        If Me.optDrug1.Checked = True Then tmpDtype = "1" Else tmpDtype = "2"

        Dim tmpUsed As String = ""
        If Me.optUsed1.Checked = True Then tmpUsed = "1" Else tmpUsed = "2"

        If tmpAdd = False Then
            'Update 
            Try
                ClsBusinessEntity7.Lc_BusinessEntity7.UpdateM_table("star_nsaid", "DATE_SERV = '" & iDate_serv & "',DNAME = '" & SqlText(txtDrugName.Text) & "',USED = '" & tmpAdd & "',TIME_USED = '" & NumericUpDown1.Value & "',UNIT = '" & SqlText(Me.cboUnit.Text) & "',DATE_INTER = '" & iDATE_STOP & "',INTERVENTION_CODE = '" & SqlText(Me.cboIntervention.SelectedValue) & "',INTERVENTION_DETAIL = '" & SqlText(Me.txtOrther.Text) & "',REMARK = '" & SqlText(Me.txtRemark.Text) & "',USER_REC = '" & SqlText(vUSERID) & "',D_UPDATE = '" & tmpDate & "'", " CID = '" & SqlText(sPID) & "' AND HOSPCODE = '" & SqlText(vHcode) & "' ")
            Catch ex As Exception

            End Try
        Else
            'Add
            Try
                ' The values follow the column list one to one. STATUS_AF is always written as
                ' '1'. Any database exception is swallowed, and the form is still reset and
                ' reloaded below.
                ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("star_nsaid (HOSPCODE,CID,DATE_SERV,DTYPE,DNAME,USED,TIME_USED,UNIT,DATE_INTER,INTERVENTION_CODE,INTERVENTION_DETAIL,REMARK,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(tmpCID) & "','" & iDate_serv & "','" & tmpDtype & "','" & SqlText(Me.txtDrugName.Text) & "','" & tmpUsed & "','" & Me.NumericUpDown1.Value & "','" & SqlText(Me.cboUnit.Text) & "','" & iDATE_STOP & "','" & SqlText(Me.cboIntervention.SelectedValue) & "','" & SqlText(Me.txtOrther.Text) & "','" & SqlText(Me.txtRemark.Text) & "','" & tmpDate & "','" & SqlText(vUSERID) & "','1'")
            Catch ex As Exception

            End Try
            tmpAdd = False
        End If
        ' Resets every editor to its default, then reloads the list so it reflects the database
        ' after the write.
        Me.txtDATE_SERV.Clear()
        Me.txtDATE_SERV2.Clear()
        Me.txtDrugName.Clear()
        Me.optDrug1.Checked = True
        Me.optUsed1.Checked = True
        Me.NumericUpDown1.Value = 1
        Me.cboUnit.SelectedIndex = 0
        Me.cboIntervention.SelectedIndex = 0
        Me.txtOrther.Clear()
        Me.txtRemark.Clear()
        Call CheckDRUG()
    End Sub

    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        ' Requires a row to have been clicked first, since only ListView1_Click sets tmpROWID.
        If tmpROWID <> "" Then
            If MessageBox.Show("ยืนยันการลบข้อมูลนี้?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Deletes by ROWID alone, then clears the editors and reloads the list.
                ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_nsaid", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
                Me.txtDATE_SERV.Clear()
                Me.txtDATE_SERV2.Clear()
                Me.txtDrugName.Clear()
                Me.optDrug1.Checked = True
                Me.optUsed1.Checked = True
                Me.NumericUpDown1.Value = 1
                Me.cboUnit.SelectedIndex = 0
                Me.cboIntervention.SelectedIndex = 0
                Me.txtOrther.Clear()
                Me.txtRemark.Clear()
                Call CheckDRUG()
            End If

        End If
    End Sub

    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim LItems As ListViewItem : Dim i As Integer
        ' With several rows selected, the loop keeps the ROWID of the last selected item from the
        ' hidden first column.
        For i = 0 To Me.ListView1.SelectedItems.Count - 1
            LItems = Me.ListView1.SelectedItems.Item(i)
            tmpROWID = LItems.SubItems(0).Text
        Next

        ' Re-reads the record from the database rather than from the list text, so the editors
        ' receive stored values such as INTERVENTION_CODE, which the list does not show.
        Dim ds As DataSet = ClsBusiness7.Lc_Business7.SELECT_TABLE("*", " star_nsaid ", " WHERE ROWID = '" & SqlText(tmpROWID) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Editors are filled only when DATE_SERV is not null. DATE_INTER is converted inside
            ' the same check, reversing SaveData's year shift.
            If Not IsDBNull(ds.Tables(0).Rows(0)("DATE_SERV")) Then
                Me.txtDATE_SERV.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Me.txtDATE_SERV2.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0)("DATE_INTER").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0)("DATE_INTER").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Me.txtDrugName.Text = ds.Tables(0).Rows(0)("DNAME")
                If ds.Tables(0).Rows(0)("USED") = "1" Then Me.optUsed1.Checked = True Else optUsed2.Checked = True
                If ds.Tables(0).Rows(0)("DTYPE") = "1" Then Me.optDrug1.Checked = True Else optDrug2.Checked = True
                ' Assigning a value outside the NumericUpDown range throws, and null columns in
                ' this block fail their conversions.
                Me.NumericUpDown1.Value = ds.Tables(0).Rows(0)("TIME_USED")
                Me.cboUnit.Text = ds.Tables(0).Rows(0)("UNIT")
                Me.txtOrther.Text = ds.Tables(0).Rows(0)("INTERVENTION_DETAIL")
                Me.txtRemark.Text = ds.Tables(0).Rows(0)("REMARK")
                ' Selecting by value matches the combo's ValueMember INT_CODE, so the stored code
                ' picks the matching description.
                Me.cboIntervention.SelectedValue = ds.Tables(0).Rows(0)("INTERVENTION_CODE")
            End If
        End If
    End Sub
End Class
