''' <summary>
''' Lists, adds, edits and deletes one patient's rows in the star_drug_thai table for the current
''' hospital code. On load the patient's CID is looked up from pPID, and a one-shot timer then runs
''' the connection test. Only if that test succeeds does CheckDRUG query the rows and hand them to
''' DisplayData to fill the list. Clicking a row stores its ROWID and copies the record into the
''' entry controls. Save then updates that row, Delete removes it and Add inserts a new one, each
''' followed by a reload. The tmpAdd flag tells SaveData whether to insert or update, and years are
''' shifted by 543 between the stored and the displayed form.
''' </summary>
Public Class frmThaiDrugBuy 
    ''' <summary>
    ''' Set to True only by a successful Conntest and never reset there; CheckDRUG runs from the
    ''' timer only when it is True.
    ''' </summary>
    Private tmpConnect As Boolean = False
    ''' <summary>
    ''' True only for the single SaveData call made by cmdAdd, which turns it back off after
    ''' inserting; False makes SaveData update tmpROWID.
    ''' </summary>
    Private tmpAdd As Boolean = False
    ''' <summary>
    ''' ROWID of the row last clicked in the list; Save and Delete act on it, and Delete clears it
    ''' so a new row must be picked.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' The patient's CID, looked up once on load; used as the filter for listing and stored with
    ''' each inserted row.
    ''' </summary>
    Dim tmpCID As String = ""

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit inside a quoted SQL literal, e.g.
    ''' O'Neil becomes O''Neil and a\b becomes a\\b; Nothing gives an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub frmThaiDrugBuy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' Zero width hides the ROWID column, but ListView1_Click still reads it from
            ' SubItems(0).
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่", 100, HorizontalAlignment.Center)
            .Columns.Add("ยา", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานะ", 80, HorizontalAlignment.Right)
            .Columns.Add("ระยะเวลาที่ใช้", 100, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        tmpCID = ClsBusiness.Lc_Business.SELECT_CID_PID(pPID)

        ' The connection test and data load are deferred to the first timer tick, so they run
        ' after the load handler has finished.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is switched off right after the test, so the check and the load happen once
        ' per opening of the form.
        Timer1.Interval = 100
        Call Conntest()
        Timer1.Enabled = False
        If Timer1.Enabled = False Then
            If tmpConnect = True Then
                CheckDRUG()
            End If
        End If
    End Sub

    Private Sub Conntest()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim db_str As String = ""
        Dim db_name As String = ""
        Dim db_user As String = ""
        Dim db_pass As String = ""
        Dim qdate As String = ""


        Try

        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            Label4.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmdAdd.Enabled = False
            Timer1.Enabled = False
            GroupBox1.Enabled = False
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
            cmdSave.Enabled = False
        End Try

        Try

            ' On failure, or on any exception, the branches below disable the entry controls and
            ' the timer, leaving tmpConnect False so no data is loaded.
            Dim connecDateBase As Boolean = ClsDataAccess7.Lc_DataAcc7.getDB_Conn_db7()

            If connecDateBase = True Then
                PictureBox2.Enabled = True
                Label4.Text = "เชื้อมต่อกับ Server ได้"
                tmpConnect = True
            Else
                PictureBox2.Visible = False
                PictureBox3.Visible = True
                PictureBox3.Enabled = True
                Label4.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
                cmdAdd.Enabled = False
                Timer1.Enabled = False
                GroupBox1.Enabled = False
                cmdAdd.Enabled = False
                cmdDel.Enabled = False
                cmdSave.Enabled = False
            End If

        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            PictureBox3.Visible = True
            Label4.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmdAdd.Enabled = False
            Timer1.Enabled = False
            GroupBox1.Enabled = False
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
            cmdSave.Enabled = False

        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub CheckDRUG()
        Dim dt_count As DataSet
        ' Selects only this patient's rows for the current hospital, ordered by DATE_SERV, so the
        ' list runs from the oldest service date to the newest.
        dt_count = ClsBusiness7.Lc_Business7.SELECT_TABLE("ROWID,DATE_SERV,DNAME,USED,UNIT,TIME_USED", " star_drug_thai ", " WHERE  CID = '" & SqlText(tmpCID) & "' AND HOSPCODE = '" & SqlText(vHcode) & "' " & " ORDER BY DATE_SERV")

        If dt_count.Tables(0).Rows.Count > 0 Then

            Call DisplayData(dt_count)
            ' The count is formatted with thousands separators, e.g. 1234 rows show as 1,234.
            Label2.Text = "จำนวน " & dt_count.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

        Else

            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the first table of ds, one item per row. Columns follow the order set
    ''' up in the load handler: hidden ROWID, date, drug name, status and duration. Any exception is
    ''' shown in a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim sAry As String() = Nothing
        Dim i As Integer

        Dim item As ListViewItem

        Dim tmpText As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr = ds.Tables(0).Rows(i)

                item = ListView1.Items.Add(dr("ROWID"))

                If dr("DATE_SERV") <> "" Then
                    ' Adds 543 to the stored four-digit year before parsing, e.g. "20230315"
                    ' becomes "25660315", which is then parsed as yyyyMMdd and shown as day, short
                    ' month name and year.
                    Dim dd As DateTime = Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    item.SubItems.Add(dd.ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(dr("DNAME")) Then
                    item.SubItems.Add(dr("DNAME"))
                Else
                    item.SubItems.Add("")
                End If

                ' A "1" shows the first status label and any other value shows the second,
                ' matching the "1" or "2" that SaveData writes.
                If dr("USED") = "1" Then
                    item.SubItems.Add("ยังใช้อยู่")
                Else
                    item.SubItems.Add("เลิกใช้แล้ว")
                End If

                If Not IsDBNull(dr("TIME_USED")) Then
                    ' Duration and unit are joined with a space, e.g. 3 and a unit of months give
                    ' "3 months".
                    item.SubItems.Add(dr("TIME_USED") & " " & dr("UNIT"))
                Else
                    item.SubItems.Add("")
                End If

                ' Rows at even indexes (0, 2, 4, ...) are tinted, giving alternating stripes.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

            Next i
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Removing "/" and "_" leaves only the typed digits, so an empty field is not
                ' validated; in that case focus still moves on.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(txtDATE_SERV.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.Red
                        Exit Sub
                    End If
                End If
                txtDrugName.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtDATE_SERV.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.Red
            End If
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click  'Add
        ' Checks for a baseline row using the shared starCID, which is not the form's own tmpCID,
        ' and the current hospital code.
        Dim dt_chk = ClsBusiness7.Lc_Business7.SELECT_TABLE(" * ", " star_baseline ", " WHERE CID = '" & SqlText(starCID) & "' AND HOSPCODE = '" & SqlText(vHcode) & "'")

        If dt_chk.Tables(0).Rows.Count = 0 Then
            If MessageBox.Show("ยังไม่มีการลงทะเบียนผู้ป่วยรายนี้ใน STAR Project ต้องการลงทะเบียนหรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The shared starCID and starPID are set only while the registration dialog is
                ' open and are cleared afterwards. Adding continues after the dialog, whatever the
                ' user did in it.
                starCID = tmpCID
                starPID = pPID
                Dim frm As New frmBeforeCKD
                frm.ShowDialog()
                starCID = ""
                starPID = ""
            Else
                Exit Sub
            End If
        End If

        If txtDrugName.Text = "" Then
            MessageBox.Show("บันทึกชื่อยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' With an empty date field nothing is saved and no message is shown.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            tmpAdd = True
            Call SaveData()
        End If
    End Sub

    ''' <summary>
    ''' Writes the entry controls to star_drug_thai, inserting when tmpAdd is True and otherwise
    ''' updating the row in tmpROWID. It then clears the controls and reloads the list through
    ''' CheckDRUG.
    ''' </summary>
    Private Sub SaveData()
        Dim tmpDate As Date
        Dim tmpDate_serv As String
        tmpDate = CDate(txtDATE_SERV.Text)

        tmpDate_serv = tmpDate.ToString("yyyyMMdd")
        ' Takes 543 from the year, the reverse of the display shift, e.g. "25660315" is stored as
        ' "20230315".
        tmpDate_serv = CDbl(tmpDate_serv.ToString.Substring(0, 4)) - 543 & tmpDate_serv.ToString.Substring(4, 4)

        Dim qDayServer As String

        ' Builds the update stamp from the server time text: its first four characters less 543,
        ' followed by the next ten characters as they stand.
        qDayServer = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Dim s_status As String = ""
        ' Status "1" comes from optUsed1 and "2" from any other choice; DisplayData and
        ' ListView1_Click treat only "1" specially.
        If optUsed1.Checked = True Then
            s_status = "1"
        Else
            s_status = "2"
        End If

        If tmpAdd = False Then
            Try
                Call ClsBusinessEntity7.Lc_BusinessEntity7.UpdateM_table("star_drug_thai", "DATE_SERV = '" & CStr(tmpDate_serv) & "'," & _
                                                "DNAME = '" & SqlText(txtDrugName.Text) & "'," & _
                                                "USED = '" & s_status & "'," & _
                                                "TIME_USED = '" & NumericUpDown1.Value.ToString & "'," & _
                                                "UNIT = '" & SqlText(cboUnit.Text) & "'," & _
                                                "USER_REC = '" & SqlText(vUSERID) & "'," & _
                                                "D_UPDATE = '" & qDayServer & "'", " ROWID = '" & SqlText(tmpROWID) & "' ")
            Catch ex As Exception

            End Try
        Else
            Try
                ' New rows always get STATUS_AF '1' and carry both the session PID and the CID
                ' looked up on load.
                Call ClsBusinessEntity7.Lc_BusinessEntity7.InsertM_table("star_drug_thai (HOSPCODE,PID,DATE_SERV,DNAME,USED,TIME_USED,UNIT,D_UPDATE,USER_REC,STATUS_AF,CID)", "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & tmpDate_serv & "','" & SqlText(txtDrugName.Text) & "','" & s_status & "','" & NumericUpDown1.Value.ToString & "','" & SqlText(cboUnit.Text) & "','" & qDayServer & "','" & SqlText(vUSERID) & "','1','" & SqlText(tmpCID) & "'")
            Catch ex As Exception

            End Try
            tmpAdd = False
        End If
        ' The controls are reset to their defaults before the reload, so the next action starts
        ' from an empty entry.
        txtDATE_SERV.Text = ""
        txtDrugName.Text = ""
        optUsed1.Checked = True
        NumericUpDown1.Value = 1
        cboUnit.SelectedIndex = 0

        Call CheckDRUG()

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer

        ' Each selected item overwrites tmpROWID, so the last selected item wins; with no
        ' selection it keeps its previous value.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems.Item(i)

            tmpROWID = item.SubItems.Item(0).Text

        Next i

        Dim dt As DataSet
        dt = ClsBusiness7.Lc_Business7.SELECT_TABLE("*", " star_drug_thai ", " WHERE ROWID = '" & SqlText(tmpROWID) & "' ")
        If dt.Tables(0).Rows.Count > 0 Then
            ' The controls are filled only when the row has a service date; otherwise they keep
            ' their earlier content.
            If Not IsDBNull(dt.Tables(0).Rows(0)("DATE_SERV")) Then
                Dim dd As DateTime = Date.ParseExact(CDbl(dt.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543 & dt.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                txtDATE_SERV.Text = dd.ToString("dd/MM/yyyy")
                txtDrugName.Text = dt.Tables(0).Rows(0)("DNAME")

                If dt.Tables(0).Rows(0)("USED") = "1" Then
                    optUsed1.Checked = True
                Else
                    optUsed2.Checked = True
                End If

                ' TIME_USED is assigned straight to the spinner, so the stored value must fall
                ' within its minimum and maximum.
                NumericUpDown1.Value = dt.Tables(0).Rows(0)("TIME_USED")
                cboUnit.Text = dt.Tables(0).Rows(0)("UNIT")
            End If
        End If


    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click  'Save
        If txtDrugName.Text = "" Then
            MessageBox.Show("บันทึกชื่อยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            ' Save always updates the row in tmpROWID, so a row must have been clicked first; an
            ' empty date skips the save.
            tmpAdd = False
            Call SaveData()
        End If
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click  'Del
        If tmpROWID = "" Then
            Exit Sub
        End If


        If MessageBox.Show("ยืนยันการลบข้อมูลนี้?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Call ClsBusinessEntity7.Lc_BusinessEntity7.Delete_table("star_drug_thai", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
            txtDATE_SERV.Text = ""
            txtDrugName.Text = ""
            optUsed1.Checked = True
            NumericUpDown1.Value = 1
            cboUnit.SelectedIndex = 0
            ' Clearing the ROWID makes later Delete clicks do nothing until another row is
            ' clicked.
            tmpROWID = ""
            Call CheckDRUG()
        End If
    End Sub
End Class
