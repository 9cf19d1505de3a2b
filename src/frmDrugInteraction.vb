Public Class frmDrugInteraction
    Dim tmpROWID As String = ""
    Private Sub frmDrugInteraction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView8.Visible = True Then
                    ListView8.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shows only the search popup ListView8 when the form opens. The three buttons wait for a
    ''' selection: ListView2_Click enables Add, and ListView1_Click enables Delete and Save.
    ''' </summary>
    Private Sub frmDrugInteraction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ListView8.Visible = False
        cmdAdd.Enabled = False
        cmdDel.Enabled = False
        cmdSave.Enabled = False

        With ListView1
            ' Zero-width columns carry keys the user never sees. ListView1_Click reads ROWID from
            ' index 0, the partner DIDSTD from 2, the name from 3, the day count from 4 and the
            ' text from 5, so this column order must match both those indexes and the order in
            ' which DisplayData adds subitems.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 380, HorizontalAlignment.Left)
            .Columns.Add("จำนวนวันที่ตรวจสอบ", 60, HorizontalAlignment.Right)
            .Columns.Add("การจัดการ", 200, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        With Me.ListView2
            ' Index 0 holds DIDSTD, which ListView2_Click copies into dD_ID and txtDIDSTD as the
            ' drug being edited.
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 320, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        With Me.ListView8
            ' Index 2 holds DIDSTD, which Listview8Action copies into txtDRUGALLERGY, so the
            ' chosen partner is stored by its code rather than its name.
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 350, HorizontalAlignment.Left)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
        End With
        Me.ListView8.View = View.Details
        Me.ListView8.GridLines = True

        ShowData2()

    End Sub

    ''' <summary>
    ''' Lists every active drug with CHARGEITEM 03, 04 or 17, together with the number of
    ''' interaction rows that name it as DRUG_ID. The LEFT JOIN keeps drugs that have no partner.
    ''' IFNULL turns their missing STATUS_AF and DRUG_ID into '', so the WHERE keeps them and COUNT
    ''' gives 0. Joined rows whose STATUS_AF is '8', the value cmdDel writes, are filtered out
    ''' before counting.
    ''' </summary>
    Private Sub ShowData2()

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,COUNT(CASE WHEN IFNULL(B.DRUG_ID,'') <> '' THEN B.DRUG_ID END) AS C_COUNT", _
                                                  " l_drugprice A LEFT JOIN d_drug_inter B ON(A.DIDSTD = B.DRUG_ID) ", _
                                                  " WHERE CHARGEITEM IN('04','03','17') AND IFNULL(B.STATUS_AF,'') <> '8' AND A.STATUS = '1' " & _
                                                  " GROUP BY DIDSTD ORDER BY DNAME ")
        ' DisplayData2 clears ListView2 itself, so the empty branch must clear it here or the old
        ' rows would stay on screen.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label18.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Me.ListView2.Items.Clear()
            Label18.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView2 from the ShowData2 result between BeginUpdate and EndUpdate, so the
    ''' control redraws once rather than once per row.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arr() As String
        Try
            Dim i As Integer
            Dim dr As DataRow
            Dim Item As ListViewItem
            Dim iNum As String = ""
            Me.ListView2.Items.Clear()
            Me.ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows.Item(i)
                iNum = (i + 1).ToString()

                Item = Me.ListView2.Items.Add(dr("DIDSTD"))

                If Not (IsDBNull(dr("DNAME"))) Then
                    Item.SubItems.Add(dr("DNAME"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not (IsDBNull(dr("C_COUNT"))) Then
                    Item.SubItems.Add(dr("C_COUNT"))
                Else
                    Item.SubItems.Add("")
                End If
                '/// ปรับปรุงสี Properties
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If
                ' Each row ends up green when the drug has no active partners and pink otherwise.
                ' The comparison relies on a late-bound conversion of C_COUNT against the string
                ' "0".
                If dr("C_COUNT") = "0" Then
                    Item.BackColor = Color.YellowGreen
                Else
                    Item.BackColor = Color.LightPink
                End If
            Next

            Me.ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter runs a name search that fills the popup. Down moves focus into the popup and selects
    ''' its first row, so the user can pick a drug from the keyboard.
    ''' </summary>
    Private Sub txtDNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Dim ds As DataSet
        Try

            If e.KeyCode = Keys.Enter Then
                If Me.txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True
                    ' Matches names that begin with the typed text, because SqlText escapes it and
                    ' '%' is appended. For example, "PARA" finds every active drug whose DNAME
                    ' starts with PARA, limited to the same three CHARGEITEM codes that ShowData2
                    ' uses.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM", "l_drugprice", " WHERE DNAME LIKE '" & SqlText(Me.txtDNAME.Text) & "%' AND " & _
                                 "CHARGEITEM IN('04','03','17') AND " & _
                                 "STATUS = '1' ORDER BY DNAME")
                    If ds.Tables(0).Rows.Count > 0 Then
                        Call DisplayDataRx(ds)
                    Else
                        ListView8.Items.Clear()
                    End If
                End If
            End If
            ' When the popup has no rows, Items(0) raises an exception, and the empty Catch below
            ' ignores it.
            If e.KeyCode = Keys.Down Then
                ListView8.Focus()
                ListView8.Items(0).Selected = True
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the popup with one row per search hit. Column 0 shows a label chosen from CHARGEITEM,
    ''' and DIDSTD goes last, where Listview8Action expects it. The 05 and 08 branches exist even
    ''' though the search query only returns codes 03, 04 and 17.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim arr() As String
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim i As Integer
            Dim dr As DataRow
            Dim Item As ListViewItem
            Dim strSTATUS As String

            Me.ListView8.Items.Clear()
            Me.ListView8.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows.Item(i)

                strSTATUS = ""
                If dr("CHARGEITEM") = "04" Then
                    strSTATUS = "ยากลับบ้าน"
                ElseIf dr("CHARGEITEM") = "05" Then
                    strSTATUS = "เวชภัณฑ์"
                ElseIf dr("CHARGEITEM") = "08" Then
                    strSTATUS = "อุปกรณ์"
                ElseIf dr("CHARGEITEM") = "03" Then
                    strSTATUS = "ยาในบัญชี"
                ElseIf dr("CHARGEITEM") = "17" Then
                    strSTATUS = "ยานอกบัญชี"
                End If

                ' A null CHARGEITEM is shown as "-"; any other code without a branch is shown as
                ' an empty label.
                If Not (IsDBNull(dr("CHARGEITEM"))) Then
                    Item = Me.ListView8.Items.Add(strSTATUS)
                Else

                    Item = Me.ListView8.Items.Add("-")
                End If

                If Not (IsDBNull(dr("DNAME"))) Then
                    Item.SubItems.Add(dr("DNAME"))
                Else
                    Item.SubItems.Add("-")
                End If
                If Not (IsDBNull(dr("DIDSTD"))) Then
                    Item.SubItems.Add(dr("DIDSTD"))
                Else
                    Item.SubItems.Add("")
                End If
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.Ivory
                End If
            Next
            Me.ListView8.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Enter in the popup commits the highlighted drug in the same way as a mouse click: it copies
    ''' the values, hides the list and hands focus to Add.
    ''' </summary>
    Private Sub Listview8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Listview8Action()
                ListView8.Visible = False
                cmdAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the popup selection into the form: the name goes to txtDNAME and the DIDSTD to
    ''' txtDRUGALLERGY. If several rows are selected, each pass overwrites the last, so the final
    ''' selected row wins.
    ''' </summary>
    Private Sub Listview8Action()

        '//BY NAME
        Dim i As Integer
        For i = 0 To ListView8.SelectedItems.Count - 1

            Dim items As ListViewItem = Me.ListView8.SelectedItems.Item(i)
            txtDNAME.Text = items.SubItems(1).Text
            txtDRUGALLERGY.Text = items.SubItems(2).Text
        Next
        '//BY NAME


    End Sub

    Private Sub Listview8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView8.Click
        Call Listview8Action()
        ListView8.Visible = False
        cmdAdd.Focus()
    End Sub

    ''' <summary>
    ''' Selection changes, including those made with the arrow keys, copy values immediately, so the
    ''' text boxes follow the highlight before the user commits with Enter or a click.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Call Listview8Action()
    End Sub

    ''' <summary>
    ''' Links the drug picked in ListView2 (txtDIDSTD) with the partner picked in the popup
    ''' (txtDRUGALLERGY), using Num1 as the day count and txtManage as the text.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Underscores are removed before the emptiness test, so a value made only of underscores
        ' counts as no drug chosen.
        If (txtDRUGALLERGY.Text.Replace("_", "") = "") Then
            MessageBox.Show("กำหนดรายการยาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDNAME.Select()
        Else
            Dim ds As DataSet
            ' Checks only one direction of the pair. Because every add writes both directions
            ' together, finding this row implies the reverse row exists as well.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_INTER", _
                                                   " d_drug_inter ", _
                                                   " WHERE DRUG_INTER = '" & SqlText(txtDRUGALLERGY.Text) & "' AND DRUG_ID = '" & SqlText(txtDIDSTD.Text) & "'")

            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไว้แล้ว!!!", vProgram, MessageBoxButtons.OK)
            Else

                ' Takes the first four characters of the server time as a number, subtracts 543,
                ' and appends the next ten characters. The server string must have at least
                ' fourteen characters or Substring throws. MySQL_Sysdate is called twice, once for
                ' each part.
                Dim vTimes As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)

                ' The two inserts store the interaction in both directions, with the same days,
                ' text, time and user. This lets ShowData for either drug list the other.
                ' STATUS_AF '1' is the value ShowData filters on.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_inter (DRUG_ID,DRUG_INTER,DAY_CHECK,WARNNING,D_UPDATE,USER_REC,STATUS_AF)", _
                                                          "'" & SqlText(txtDIDSTD.Text) & "','" & _
                                                          SqlText(txtDRUGALLERGY.Text) & "','" & _
                                                          Num1.Value.ToString & "','" & _
                                                          SqlText(txtManage.Text) & "','" & _
                                                          vTimes & "','" & _
                                                          SqlText(vUSERID) & "','" & _
                                                          "1'")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_inter (DRUG_ID,DRUG_INTER,DAY_CHECK,WARNNING,D_UPDATE,USER_REC,STATUS_AF)", _
                                                          "'" & SqlText(txtDRUGALLERGY.Text) & "','" & _
                                                          SqlText(txtDIDSTD.Text) & "','" & _
                                                          Num1.Value.ToString & "','" & _
                                                          SqlText(txtManage.Text) & "','" & _
                                                          vTimes & "','" & _
                                                          SqlText(vUSERID) & "','" & _
                                                          "1'")
                ' Resets the entry fields, with the day count going back to 7. It then reloads
                ' both lists so the new count in ListView2 and the new partner in ListView1
                ' appear.
                txtDNAME.Text = ""
                txtDRUGALLERGY.Text = ""
                Num1.Value = 7
                txtManage.Text = ""
                ShowData2()
                ShowData()
                txtDNAME.Select()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Selects the drug whose interactions are edited. dD_ID is the key ShowData filters on, and
    ''' txtDIDSTD is the key that Add, Save and Delete write. Label3 shows the drug's name.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Dim i As Integer

        For i = 0 To ListView2.SelectedItems.Count - 1

            Dim items As ListViewItem = Me.ListView2.SelectedItems.Item(i)
            dD_ID = items.SubItems(0).Text
            txtDIDSTD.Text = dD_ID
            Label3.Text = items.SubItems(1).Text

        Next
        cmdAdd.Enabled = True
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Loads the active partners of dD_ID. Joining on DRUG_INTER rather than DRUG_ID makes DNAME
    ''' the partner's name. Only rows with STATUS_AF '1' are shown, so pairs marked '8' disappear
    ''' from this list.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,DRUG_INTER,DNAME,DAY_CHECK,A.WARNNING", _
                                                  " d_drug_inter A JOIN l_drugprice B ON(A.DRUG_INTER = B.DIDSTD) ", _
                                                  " WHERE DRUG_ID = '" & SqlText(dD_ID) & "' AND A.STATUS_AF = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ' DisplayData clears ListView1 itself, so an empty result must clear it here or the
            ' previous drug's partners would remain.
            Me.ListView1.Items.Clear()
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 in the same column order that Load defines. iNum gives a 1-based sequence
    ''' number for the visible first column, so the first row shows 1.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arr() As String
        Try
            Dim i As Integer
            Dim dr As DataRow
            Dim Item As ListViewItem
            Dim iNum As String = ""
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows.Item(i)
                iNum = (i + 1).ToString()

                Item = Me.ListView1.Items.Add(dr("ROWID"))
                Item.SubItems.Add(iNum)
                If Not (IsDBNull(dr("DRUG_INTER"))) Then
                    Item.SubItems.Add(dr("DRUG_INTER"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not (IsDBNull(dr("DNAME"))) Then
                    Item.SubItems.Add(dr("DNAME"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not (IsDBNull(dr("DAY_CHECK"))) Then
                    Item.SubItems.Add(dr("DAY_CHECK"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not (IsDBNull(dr("WARNNING"))) Then
                    Item.SubItems.Add(dr("WARNNING"))
                Else
                    Item.SubItems.Add("")
                End If
                '/// ปรับปรุงสี Properties
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If
            Next

            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Marks the pair as deleted by setting STATUS_AF to '8' on both directed rows rather than
    ''' removing them, and records the time and user. ShowData and ShowData2 then stop showing and
    ''' counting the pair.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        Dim vTimes As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_inter", _
                                                              " STATUS_AF = '8', D_UPDATE = '" & vTimes & "',USER_REC = '" & SqlText(vUSERID) & "' ", _
                                                              " DRUG_ID = '" & SqlText(txtDIDSTD.Text) & "' AND DRUG_INTER = '" & SqlText(txtDRUGALLERGY.Text) & "' ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_inter", _
                                                              " STATUS_AF = '8', D_UPDATE = '" & vTimes & "',USER_REC = '" & SqlText(vUSERID) & "' ", _
                                                              " DRUG_ID = '" & SqlText(txtDRUGALLERGY.Text) & "' AND DRUG_INTER = '" & SqlText(txtDIDSTD.Text) & "' ")

        ' Returns the form to add mode. The name and partner fields are unlocked again, and both
        ' lists are reloaded.
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        cmdSave.Enabled = False
        txtDNAME.Text = ""
        txtDRUGALLERGY.Text = ""
        Num1.Value = 7
        txtManage.Text = ""

        txtDNAME.Enabled = True
        txtDRUGALLERGY.Enabled = True

        Call ShowData()
        Call ShowData2()
        txtDNAME.Select()
    End Sub

    ''' <summary>
    ''' Loads the clicked interaction into the edit fields. It then locks the name and partner
    ''' fields, so Save and Delete act on exactly the pair shown in txtDIDSTD and txtDRUGALLERGY.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer

        For i = 0 To ListView1.SelectedItems.Count - 1

            Dim items As ListViewItem = Me.ListView1.SelectedItems.Item(i)
            tmpROWID = items.SubItems(0).Text
            txtDNAME.Text = items.SubItems(3).Text
            txtDRUGALLERGY.Text = items.SubItems(2).Text
            ' CInt converts the DAY_CHECK text shown in column 4 back into the numeric control.
            Num1.Value = CInt(items.SubItems(4).Text)
            txtManage.Text = items.SubItems(5).Text

        Next
        txtDNAME.Enabled = False
        txtDRUGALLERGY.Enabled = False
        cmdAdd.Enabled = False
        cmdDel.Enabled = True
        cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' Updates the day count and text on both directed rows, so the pair stays identical from
    ''' either drug's side. Then it resets the form in the same way as delete.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Builds the time value the same way as in cmdAdd_Click.
        Dim vTimes As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_inter", _
                                                          " DAY_CHECK = '" & Num1.Value.ToString & "',WARNNING = '" & SqlText(txtManage.Text) & "', D_UPDATE = '" & vTimes & "',USER_REC = '" & SqlText(vUSERID) & "' ", _
                                                          " DRUG_ID = '" & SqlText(txtDIDSTD.Text) & "' AND DRUG_INTER = '" & SqlText(txtDRUGALLERGY.Text) & "' ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_inter", _
                                                           " DAY_CHECK = '" & Num1.Value.ToString & "',WARNNING = '" & SqlText(txtManage.Text) & "', D_UPDATE = '" & vTimes & "',USER_REC = '" & SqlText(vUSERID) & "' ", _
                                                           " DRUG_ID = '" & SqlText(txtDRUGALLERGY.Text) & "' AND DRUG_INTER = '" & SqlText(txtDIDSTD.Text) & "' ")

        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        cmdSave.Enabled = False
        txtDNAME.Text = ""
        txtDRUGALLERGY.Text = ""
        Num1.Value = 7
        txtManage.Text = ""

        txtDNAME.Enabled = True
        txtDRUGALLERGY.Enabled = True
        Call ShowData()
        Call ShowData2()
        txtDNAME.Select()
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a quoted SQL literal;
    ''' Nothing becomes "". For example, O'Neil becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
