' Maintains entries in the acc_borrow table. The load handler sets up the list columns and the
' bank and provider pick lists, then ShowData queries rows not marked '8' and DisplayData renders
' them with a closing total row. cmdAdd_Click validates the inputs, shifts the picker year down by
' 543 and inserts a row with STATUS_AF '1'. Clicking a list row stores its ROWID in tmpROWID and
' switches the form from add to delete mode. cmdDel_Click then marks that row '8' after two
' confirmations rather than removing it, and every insert and delete ends by calling ShowData.
Imports System.Data.OleDb
Imports System.Globalization.CultureInfo

Public Class frmBorrow
    ''' <summary>
    ''' ROWID of the last clicked list row; cmdDel_Click uses it to build the update condition, and
    ''' it is not cleared after a deletion.
    ''' </summary>
    Dim tmpROWID As String = ""

    Private Sub frmBorrow_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        cmdAdd.Enabled = True
        cmdDel.Enabled = False

        With ListView1
            ' Zero width hides the ROWID column, but ListView1_Click still reads it from the first
            ' column to know which row to delete.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปี", 120, HorizontalAlignment.Center)
            .Columns.Add("ประเภท", 200, HorizontalAlignment.Left)
            .Columns.Add("เอกสาร", 150, HorizontalAlignment.Left)
            .Columns.Add("จำนวนเงิน", 100, HorizontalAlignment.Right)
            .Columns.Add("ตัดจากบัญชี", 150, HorizontalAlignment.Left)
            .Columns.Add("หมายเหตุ", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        '**** BANK ****
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(BANK,' (',BANK_NO,')') AS BANK,ROWID", _
                                                     "acc_bank ", _
                                                              " WHERE STATUS_AF <> '8' ")
        ' The bank list is bound only when acc_bank returns rows; its ROWID is what cmdAdd_Click
        ' stores in BANK, and DisplayData turns it back into a name through SELECT_NAME_BANK.
        If dt.Tables(0).Rows.Count > 0 Then
            With cboItem
                .DataSource = dt.Tables(0)
                .DisplayMember = "BANK"
                .ValueMember = "ROWID"
                .SelectedIndex = 0
            End With
        End If

        '**** PROVIDER *****
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                                                     "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                                                     " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' The selected index of this list is saved as TYPE and its text as TYPE_DESC, so resetting
        ' to 0 here and after each insert restores the first type.
        ComboBox1.SelectedIndex = 0

        '**** SHOWDATA ****/
        ShowData()
    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Dim tbirthdate As String = ""

        ' The picker's formatted year is reduced by 543 and the month and day are appended, e.g.
        ' "25670315" gives 2567-543=2024 and "0315", stored as "20240315"; DisplayData adds 543
        ' back.
        tbirthdate = CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & _
                   DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)

        If tbirthdate = "" Then
            MessageBox.Show("กรุณากำหนดวันที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtPaper.Text = "" Then
            MessageBox.Show("กรุณากำหนดที่เอกสารก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPaper.Select()
            Exit Sub
        End If

        If CDbl(txtAmount.Text) <= 0 Then
            MessageBox.Show("กรุณากำหนดจำนวนเงินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAmount.Select()
            Exit Sub
        End If

        ' PROVIDER is taken from this text box, not from cboPROVIDER, so whatever text is typed
        ' here is what gets saved.
        If txtProvider.Text.Trim = "" Then
            MessageBox.Show("กรุณากำหนดผู้บันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtProvider.Select()
            Exit Sub
        End If

        '***** insert m_table ******
        Dim tDateTime As String
        Dim tOthWhirePapar As String = ""
        Dim tOthRemark As String = ""

        ' Server time is shifted the same way: the first four characters minus 543, then the next
        ' ten characters, so the returned string needs at least fourteen characters or Substring
        ' throws.
        tDateTime = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))

        tOthWhirePapar = txtPaper.Text
        tOthRemark = txtRemark.Text

        ' Values are joined into one literal list in column order; free-text values go through
        ' SqlText, while the type index, bank ROWID, user ID and the amount formatted to two
        ' decimals are inserted as they are.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("acc_borrow (DATE_SERV,TYPE,TYPE_DESC,BANK,PAPER,AMOUNT,PROVIDER,USER_REC,D_UPDATE,STATUS_AF,REMARK)", _
                                        "'" & tbirthdate & "','" & _
                                        ComboBox1.SelectedIndex & "','" & SqlText(ComboBox1.Text) & "','" & _
                                        cboItem.SelectedValue & "','" & _
                                        SqlText(tOthWhirePapar) & "','" & _
                                        CDbl(txtAmount.Text).ToString("0.00") & "','" & SqlText(txtProvider.Text) & "','" & _
                                        vUSERID & "','" & _
                                        tDateTime & "','1','" & _
                                        SqlText(tOthRemark) & "'")
        ' The list is refreshed first so the new row appears, then the inputs are reset; the
        ' amount becomes 0, which the positive-amount check rejects until it is changed.
        ShowData()
        ComboBox1.SelectedIndex = 0
        cboItem.SelectedIndex = 0
        txtPaper.Text = ""
        txtRemark.Text = ""
        txtAmount.Text = 0.0
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling backslashes first and then single
    ''' quotes, e.g. it's becomes it''s and a\b becomes a\\b; Nothing returns an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Only rows whose STATUS_AF is not '8' are loaded, so rows marked by cmdDel_Click disappear;
    ''' an empty result just clears the list and adds no total row.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("acc_borrow", " WHERE STATUS_AF <> '8' ORDER BY ROWID ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim dr As DataRow
        Dim tItem As ListViewItem
        Dim tDate As String = ""
        Dim tAmount As String = ""
        Dim nTotel As Double = 0.0

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For nRow As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(nRow)
                tItem = ListView1.Items.Add(dr("ROWID"))

                ' DATE_SERV is stored with the year 543 lower, so 543 is added back before
                ' parsing, e.g. "20240315" becomes "25670315". It is parsed with the current
                ' culture and shown as d MMM yyyy, or left blank when CheckDate rejects the
                ' dd/MM/yyyy form.
                If CheckDate(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                    tItem.SubItems.Add("")
                    tDate = ""
                Else
                    tItem.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CurrentCulture).ToString("d MMM yyyy"))
                    tDate = Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CurrentCulture).ToString("d MMM yyyy")
                End If

                tItem.SubItems.Add(dr("TYPE_DESC"))
                If Not IsDBNull(dr("PAPER")) Then
                    tItem.SubItems.Add(dr("PAPER"))
                Else
                    tItem.SubItems.Add("")
                End If

                If dr("AMOUNT") <> "" Then
                    tItem.SubItems.Add(CDbl(dr("AMOUNT")).ToString("#,##0.00"))
                    tAmount = CDbl(dr("AMOUNT")).ToString("#,##0.00")
                Else
                    tItem.SubItems.Add("")
                    tAmount = ""
                End If

                ' BANK holds an acc_bank ROWID, and the name is looked up separately for each row.
                tItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_BANK(dr("BANK")))
                tItem.SubItems.Add(dr("REMARK"))

                ' The running total adds every row's AMOUNT and is shown in the amount column of
                ' the closing row.
                nTotel = nTotel + CDbl(dr("AMOUNT"))

                ' Even item indexes are tinted to band the rows.
                If tItem.Index Mod 2 = 0 Then tItem.BackColor = Color.MintCream
            Next

            ListView1.EndUpdate()
            ' The total row has an empty first column, so selecting it leaves tmpROWID empty.
            tItem = ListView1.Items.Add("")
            tItem.SubItems.Add("")
            tItem.SubItems.Add("")
            tItem.SubItems.Add("รวม")
            tItem.SubItems.Add(CDbl(nTotel).ToString("#,##0.00"))
        Catch ex As Exception
            ' A conversion or lookup error stops the filling and is reported here, and the rows
            ' added so far stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker1.LostFocus
        ' LostFocus, Enter and ValueChanged all copy the picker date to txtDATE_SERV as
        ' dd/MM/yyyy; cmdAdd_Click reads the picker itself, not this text.
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub DateTimePicker1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub txtProvider_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtProvider.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter tries to select the provider whose PROVIDER code equals the typed text,
                ' and any error is ignored.
                cboPROVIDER.SelectedValue = txtProvider.Text
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the chosen provider code into txtProvider, which is the value cmdAdd_Click saves.
        txtProvider.Text = cboPROVIDER.SelectedValue
        If cmdAdd.Enabled = True Then cmdAdd.Focus()
    End Sub

    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim item As ListViewItem
        Dim I As Integer

        ' Only the last selected item's ROWID is kept, and selecting a row switches the form to
        ' delete mode until cmdDel_Click resets it.
        For I = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(I)
            tmpROWID = item.SubItems(0).Text 'ROWID
        Next
        cmdDel.Enabled = True
        cmdAdd.Enabled = False

    End Sub

    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการยกเลิกข้อมูล หากยืนยันกด Yes หากไม่ต้องการกด No", _
                               vProgram, _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ' A second Yes is required; answering No at either prompt only restores add mode and
            ' changes no data.
            If MessageBox.Show("ยืนยันการยกเลิกข้อมูลอีกครั้ง หากยืนยันกด Yes หากไม่ต้องการกด No", _
                               vProgram, _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                cmdDel.Enabled = False
                cmdAdd.Enabled = True
                Exit Sub
            Else

                'DELETE DATABASE
                Try
                    Dim strD_UPDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
                    ' Deletion is a status change: STATUS_AF becomes '8' with the user and shifted
                    ' timestamp recorded, and any failure is ignored before the list is reloaded.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("acc_borrow", _
                                                    "STATUS_AF = '8',USER_REC = '" & vUSERID & "',D_UPDATE = '" & strD_UPDATE & "'", _
                                                    " ROWID = '" & tmpROWID & "'")


                Catch ex As Exception

                End Try
            End If
        Else
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            Exit Sub
        End If

        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        ShowData()
    End Sub
End Class
