' Manages the dose instructions (full text plus a short form) kept in d_drug_dose for one drug at
' a time. On load, the drug header comes from l_drugprice using the shared dD_ID. ShowData then
' lists that drug's active dose rows in ListView1, and ShowData2 lists the drug catalogue with
' active dose counts in ListView2. Clicking a drug changes dD_ID and reloads ListView1. Clicking a
' dose row stores its ROWID in tmpROWID, which Save and Delete then act on. Typing in
' txtIndication fills ListView3 with matching dose texts taken from all drugs.
Imports MySql.Data.MySqlClient

Public Class frmDrugDose

    ''' <summary>
    ''' ROWID of the dose row last clicked in ListView1, used as the target by Save and Delete; it
    ''' stays empty until a row is clicked.
    ''' </summary>
    Dim tmpROWID As String = ""

    ''' <summary>
    ''' Every user value that goes into the hand-built SQL strings passes through here, so a quote
    ''' inside it stays within its single-quoted literal; Nothing becomes an empty literal.
    ''' </summary>
    Private Function SqlEsc(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

    Private Sub frmDrugDose_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView3.Visible = True Then
                    ListView3.Visible = False
                End If
        End Select
    End Sub

    Private Sub frmDrugDose_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts in add mode: only Add is usable until a dose row is clicked.
        cmdAdd.Enabled = True
        cmdSave.Enabled = False
        cmdDel.Enabled = False

        ListView3.Visible = False

        'ListView1/////////////////////////////////////////////////////////////////////////////////////////
        With Me.ListView1
            ' Width 0 hides the ROWID column, yet ListView1_Click still reads it as SubItems(0).
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้ยา", 400, HorizontalAlignment.Left)
            .Columns.Add("วิธีใช้ยาแบบย่อ", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        'ListView2/////////////////////////////////////////////////////////////////////////////////////////
        With Me.ListView2
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 230, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        'ListView3////////////////////////////////////
        With Me.ListView3
            .Columns.Add("วิธีใช้ยา", 690, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้ยาแบบย่อ", 690, HorizontalAlignment.Center)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True
        ' UNIT_DESC comes from a LEFT JOIN, so a drug with no matching unit gets DBNull, and the
        ' text box is then left unchanged.
        Dim dsX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DIDSTD,DRUG_CODE,DNAME,UNIT_DESC", " l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) ", " WHERE DIDSTD = '" & SqlEsc(dD_ID) & "' ")
        If dsX.Tables(0).Rows.Count > 0 Then
            txtDIDSTD.Text = dsX.Tables(0).Rows(0)("DIDSTD")
            txtDNAME.Text = dsX.Tables(0).Rows(0)("DNAME")
            If Not IsDBNull(dsX.Tables(0).Rows(0)("UNIT_DESC")) Then
                txtUNIT.Text = dsX.Tables(0).Rows(0)("UNIT_DESC")
            End If
        End If
        ShowData()
        ShowData2()
        txtIndication.Select()
    End Sub

    Private Sub ShowData()
        ' Only rows with STATUS_AF '1' are shown, so rows soft-deleted with '8' by cmdDel
        ' disappear from this list.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " d_drug_dose ", " WHERE DRUG_ID = '" & SqlEsc(dD_ID) & "' AND STATUS_AF = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strData() As String = Nothing
        Dim dRow As DataRow
        Dim nCount As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                nCount = (i + 1).ToString
                ' The item text is the hidden ROWID; the sub-items that follow must keep the
                ' column order ROWID, number, dose, short form, because ListView1_Click reads them
                ' by index.
                With Me.ListView1.Items.Add(dRow("ROWID"))
                    .SubItems.Add(nCount)
                    If Not IsDBNull(dRow("DRUG_DOSE")) Then
                        .SubItems.Add(dRow("DRUG_DOSE"))
                    Else
                        .SubItems.Add("")
                    End If

                    If Not IsDBNull(dRow("DOSE_PREFIX")) Then
                        .SubItems.Add(dRow("DOSE_PREFIX"))
                    Else
                        .SubItems.Add("")
                    End If

                    ' Alternating shading: the 1st, 3rd, 5th… rows (even Index) get the tint.
                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim j As Integer = 0
        Dim LItem As ListViewItem

        ' With several rows selected, the last one wins for tmpROWID and both text boxes.
        For j = 0 To ListView1.SelectedItems.Count - 1
            LItem = ListView1.SelectedItems(j)
            tmpROWID = LItem.SubItems(0).Text
            txtIndication.Text = LItem.SubItems(2).Text
            txtPrefix.Text = LItem.SubItems(3).Text
        Next

        ' Enters edit mode: Add is disabled so a clicked row is updated or deleted rather than
        ' inserted again.
        cmdAdd.Enabled = False
        cmdDel.Enabled = True
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdDel_Click(sender As Object, e As EventArgs) Handles cmdDel.Click
        If (MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No) Then
            Exit Sub
        Else
            Dim strUpDate As String = ""
            ' The first four characters of the server time are read as a number and reduced by
            ' 543, and the next ten characters are appended unchanged; for example a leading
            ' "2567" becomes "2024". The string must be at least 14 characters long, or Substring
            ' throws.
            strUpDate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

            ' Soft delete: the row is kept but set to STATUS_AF '8', which both ShowData and
            ' ShowData2 filter out.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", " STATUS_AF = '8', D_UPDATE = '" & strUpDate & "',USER_REC = '" & SqlEsc(vUSERID) & "' ", "ROWID = '" & SqlEsc(tmpROWID) & "'")

            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True

            txtIndication.Text = ""

            ShowData()
            ShowData2()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If txtIndication.Text = "" Then
            MessageBox.Show("กำหนดขนาดการใช้ยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtIndication.Select()
            Exit Sub
        End If

        Dim strUpDate As String = ""
        strUpDate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' Updates only the row picked in ListView1; with an empty tmpROWID the condition matches
        ' no real ROWID.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", "DRUG_DOSE = '" & SqlEsc(txtIndication.Text) & "',DOSE_PREFIX = '" & SqlEsc(txtPrefix.Text) & "', USER_REC = '" & SqlEsc(vUSERID) & "', D_UPDATE = '" & strUpDate & "'", "ROWID = '" & SqlEsc(tmpROWID) & "'")
        'อัพเดท
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", "DOSE_PREFIX = '" & SqlEsc(txtPrefix.Text) & "'", " REPLACE(DRUG_DOSE,' ','') = '" & SqlEsc(txtIndication.Text.Replace(" ", "")) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        txtIndication.Text = ""
        txtPrefix.Text = ""

        ShowData()
        ShowData2()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        If txtIndication.Text = "" Then
            MessageBox.Show("กำหนดขนาดการใช้ยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtIndication.Select()
            Exit Sub
        End If

        Dim strUpDate As String = ""
        strUpDate = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' DRUG_ID is taken from txtDIDSTD, which both the Load lookup and ListView2_Click fill.
        ' New rows start active with STATUS_AF '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_dose (DRUG_ID,DRUG_DOSE,DOSE_PREFIX,D_UPDATE,USER_REC,STATUS_AF,HOSPCODE)", "'" & SqlEsc(txtDIDSTD.Text) & "','" & SqlEsc(txtIndication.Text) & "','" & SqlEsc(txtPrefix.Text) & "','" & strUpDate & "','" & SqlEsc(vUSERID) & "','1','" & SqlEsc(vHcode) & "'")
        'อัพเดท
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_dose", "DOSE_PREFIX = '" & SqlEsc(txtPrefix.Text) & "'", " REPLACE(DRUG_DOSE,' ','') = '" & SqlEsc(txtIndication.Text.Replace(" ", "")) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Returns the buttons and text boxes to add mode, so the next entry is a fresh insert.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True

        txtIndication.Text = ""
        txtPrefix.Text = ""

        ShowData()
        ShowData2()
    End Sub

    Private Sub ShowData2() ' หน้าหลัก
        ' The LEFT JOIN keeps drugs with no dose rows, whose NULL DRUG_ID is not counted, giving
        ' C_COUNT 0. Rows with STATUS_AF '8' are dropped before grouping, so a drug whose only
        ' dose rows are all '8' has no row left and is not listed. The list is limited to the
        ' three CHARGEITEM codes given.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,COUNT(CASE WHEN IFNULL(B.DRUG_ID,'') <> '' THEN B.DRUG_ID END) AS C_COUNT", " l_drugprice A LEFT JOIN d_drug_dose B ON(A.DIDSTD = B.DRUG_ID) ", " WHERE CHARGEITEM IN('04','03','17') AND IFNULL(B.STATUS_AF,'') <> '8'  GROUP BY DIDSTD ORDER BY DNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label18.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label18.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim strData() As String = Nothing
        Dim dRow As DataRow
        Dim nCount As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dRow = ds.Tables(0).Rows(i)
                nCount = (i + 1).ToString
                With Me.ListView2.Items.Add(dRow("DIDSTD"))
                    If Not IsDBNull(dRow("DNAME")) Then
                        .SubItems.Add(dRow("DNAME"))
                    Else
                        .SubItems.Add("")
                    End If

                    If Not IsDBNull(dRow("C_COUNT")) Then
                        ' The aggregate count is added as a sub-item; the comparison with "0"
                        ' further down relies on implicit conversion of that value.
                        .SubItems.Add(dRow("C_COUNT"))
                    Else
                        .SubItems.Add("")
                    End If

                    If .Index Mod 2 = 0 Then
                        .BackColor = Color.MintCream
                    End If

                    ' Drugs with no active dose get orange, and this overrides the alternating
                    ' tint set just above.
                    If dRow("C_COUNT") = "0" Then
                        .BackColor = Color.Orange
                    End If
                End With
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim j As Integer = 0
        Dim LItem As ListViewItem
        For j = 0 To ListView2.SelectedItems.Count - 1
            LItem = ListView2.SelectedItems(j)
            ' dD_ID is shared outside this form; changing it redirects the next ShowData query and
            ' the DRUG_ID of later inserts made through txtDIDSTD.
            dD_ID = LItem.SubItems(0).Text
            txtDIDSTD.Text = dD_ID
            txtDNAME.Text = LItem.SubItems(1).Text
        Next

        ShowData()
    End Sub

    Private Sub Listview3Action()
        Dim j As Integer = 0
        Dim LItem As ListViewItem
        ' Copies the selected suggestion's dose text and short form into the edit boxes; it runs
        ' on every selection change, so arrowing through the list previews each one.
        For j = 0 To ListView3.SelectedItems.Count - 1
            LItem = ListView3.SelectedItems(j)
            txtIndication.Text = LItem.SubItems(0).Text
            txtPrefix.Text = LItem.SubItems(1).Text
        Next
    End Sub

    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        Listview3Action()
        ListView3.Visible = False
    End Sub

    ''' <summary>
    ''' ItemSelectionChanged also fires for deselection, and the copy then runs on whatever remains
    ''' selected.
    ''' </summary>
    Private Sub ListView3_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView3.ItemSelectionChanged
        Listview3Action()
    End Sub

    Private Sub ListView3_KeyDown(sender As Object, e As KeyEventArgs) Handles ListView3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview3Action()
                ListView3.Visible = False
                txtIndication.Select()

                ' Caret is moved to the end so further typing appends to the chosen suggestion.
                txtIndication.Select()
                txtIndication.SelectionStart = txtIndication.TextLength
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtIndication_KeyDown(sender As Object, e As KeyEventArgs) Handles txtIndication.KeyDown
        Try
            Try
                If e.KeyCode = Keys.Enter Then
                    txtPrefix.Select()
                End If
            Catch ex As Exception

            End Try

            ' Down moves into the suggestion list and selects the first entry. With an empty list,
            ' Items(0) throws, and the outer Try absorbs it.
            If e.KeyCode = Keys.Down Then
                ListView3.Focus()
                ListView3.Items(0).Selected = True
            End If

        Catch ex1 As Exception

        End Try
    End Sub

    Private Sub txtIndication_KeyUp(sender As Object, e As KeyEventArgs) Handles txtIndication.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView3.Visible = False
        Else
            ' Enter is skipped here because it is used to move to txtPrefix; requerying on it
            ' would reopen the list.
            If e.KeyCode <> Keys.Enter Then
                If txtIndication.Text.Length > 0 Then
                    ' Prefix match against dose texts of all drugs, grouped so each distinct text
                    ' appears once; for the short form shown, MySQL returns one of the grouped
                    ' rows' values.
                    Dim dsx As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_DOSE,DOSE_PREFIX", " d_drug_dose", " WHERE DRUG_DOSE LIKE '" & SqlEsc(txtIndication.Text) & "%'  GROUP BY DRUG_DOSE ORDER BY DRUG_DOSE")
                    If dsx.Tables(0).Rows.Count > 0 Then
                        ListView3.Visible = True
                        DisplayDataRx(dsx)
                    Else
                        ListView3.Items.Clear()
                        ListView3.Visible = False
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim strData() As String = Nothing

        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim DtRow As DataRow = ds.Tables(0).Rows(i)
                Dim LItem As ListViewItem
                ' A NULL dose text shows as "-", so the row still has visible text.
                If Not IsDBNull(DtRow("DRUG_DOSE")) Then
                    LItem = ListView3.Items.Add(DtRow("DRUG_DOSE"))
                Else
                    LItem = ListView3.Items.Add("-")
                End If

                If Not IsDBNull(DtRow("DOSE_PREFIX")) Then
                    LItem.SubItems.Add(DtRow("DOSE_PREFIX"))
                Else
                    LItem.SubItems.Add("")
                End If

                If LItem.Index Mod 2 = 0 Then
                    LItem.BackColor = Color.Ivory
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class
