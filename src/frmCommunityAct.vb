''' <summary>
''' Manages community activity records for villages and sub-districts: a province, district,
''' sub-district and village tree is built from home records, and picking a node lists that area's
''' activities, which can be added, edited or soft-deleted. The tree is filled once by a timer tick
''' after load, and tree selection drives ShowData, which fills the list through DisplayData.
''' Clicking a list row loads it into the edit fields and remembers its ROWID for Save and Delete.
''' Every edit handler calls CheckData, whose chkData flag gates Save and Add. Dates are typed and
''' shown with the year 543 higher than the stored yyyyMMdd value, and stored dates are shifted back
''' before writing.
''' </summary>
Public Class frmCommunityAct
    ''' <summary>
    ''' Name of the selected tree node. ShowData reads its length to tell a sub-district node (6
    ''' characters) from a village node (8 characters).
    ''' </summary>
    Dim ID As String = ""
    ''' <summary>
    ''' Holds the last sub-district name looked up while the tree was filled. ShowData reuses it for
    ''' the heading label.
    ''' </summary>
    Dim tmpTambonName As String = ""
    Dim tmpVILLAGE As String = ""
    ''' <summary>
    ''' Result of the last CheckData run. Save and Add refuse to write while it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    ''' <summary>
    ''' ROWID of the list row last loaded by ListView2Action. Save and Delete update the row with
    ''' this id.
    ''' </summary>
    Dim tmpROWID As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the tooltip of the
    ''' error code label.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""

    Private Sub frmCommunityAct_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Save and Delete stay off until a list row is picked, and Add stays off until a tree node
        ' is picked.
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = False
        lblErrorCode.Text = ""

        With ListView2
            ' The ROWID and CODE_ID columns have zero width, so they stay hidden. ListView2Action
            ' and the CODE_ID lookup still read them through SubItems.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัสชุมชน", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เริ่มทำกิจกรรม", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่สิ้นสุดทำกิจกรรม", 120, HorizontalAlignment.Center)
            .Columns.Add("รหัสกิจกรรม", 100, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรม", 300, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Center)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงข้อมูลเมื่อ", 200, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loads active providers (STATUS '1') with a display text of code, prefix and full name.
        ' IFNULL keeps the text when the provider has no prefix row.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        txtPROVIDER.Text = vPROVIDER_ID

        ' Shows the data-error button only when rows with STATUS_AF '0' exist.
        CheckError()
        ' The tree is built on the first timer tick rather than here, so the form can appear
        ' before the slow nested queries run.
        Timer1.Enabled = True
    End Sub


    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        FillTreeFirst()
        Cursor.Current = Cursors.Default
        ' Turning the timer off makes the tree build run only once per form load.
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Adds one root node per province found among homes whose STATUS is not '0' and whose
    ''' STATUS_AF is not '8', then hands each to FillTree for its districts.
    ''' </summary>
    Private Sub FillTreeFirst()
        Dim ds As DataSet
        Dim Changwat As String = ""
        Dim ChangwatName As String = ""
        Dim ChangwatText As String = ""
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHANGWAT", " m_home A ", "WHERE IFNULL(A.STATUS,'') <> '0' AND A.STATUS_AF <> '8'  GROUP BY A.CHANGWAT")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Changwat = ds.Tables(0).Rows(i).Item("CHANGWAT").ToString
                ' Each province code becomes a root node named by the code and labelled with the
                ' province name.
                ChangwatName = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(Changwat)
                FillTree(Changwat, ChangwatName & ChangwatText, Nothing)
            Next i
        End If
        TreeView1.Refresh()
    End Sub

    ''' <summary>
    ''' Adds a node under N, or at the root when N is Nothing, and then adds its districts through
    ''' FillTree2. The inner join with m_person keeps only districts where at least one home has a
    ''' person.
    ''' </summary>
    Private Sub FillTree(ByVal Key As String, ByVal text As String, ByVal N As TreeNode)
        Dim M As TreeNode
        If N Is Nothing Then
            M = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            M = N.Nodes.Add(Key, text, 0, 1)
        End If
        Dim Amphur As String = ""
        Dim AmphurName As String = ""
        Dim AmphurText As String = ""

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHANGWAT,A.AMPUR", " m_home A INNER JOIN m_person B ON(A.HID = B.HID)", "WHERE A.CHANGWAT = '" & SqlText(Key) & "' AND (IFNULL(A.STATUS,'') <> '0' AND A.STATUS_AF <> '8') GROUP BY A.CHANGWAT,A.AMPUR ORDER BY A.CHANGWAT,A.AMPUR")
        If ds.Tables(0).Rows.Count > 0 Then
            For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Amphur = ds.Tables(0).Rows(k).Item("AMPUR").ToString
                AmphurName = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(Key, Amphur)

                ' District nodes are named province code plus district code, prefixed "อ." in
                ' their label.
                FillTree2(Key, Amphur, "อ." & AmphurName, M)
            Next k
        End If
        TreeView1.Refresh()

    End Sub

    ''' <summary>
    ''' Adds a district node and one child per sub-district, each labelled with its count of
    ''' activities that are not deleted.
    ''' </summary>
    Private Sub FillTree2(ByVal Key As String, ByVal Key2 As String, ByVal text As String, ByVal N As TreeNode)
        Dim M As TreeNode
        If N Is Nothing Then
            M = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            M = N.Nodes.Add(Key & Key2, text, 0, 1)
        End If

        Dim Tambon As String = ""
        Dim sCOUNT As String = ""
        Dim ds As DataSet
        ' The LEFT JOIN matches activities whose VID equals the concatenated CHANGWAT, AMPUR,
        ' TAMBON and VILLAGE of a home. COUNT(DISTINCT B.ROWID) counts each activity once, even
        ' though many homes in a village match it.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHANGWAT,A.AMPUR,A.TAMBON,COUNT(DISTINCT(B.ROWID)) AS m_COUNT", " m_home A LEFT JOIN m_community_activity B ON(CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = B.VID)", " WHERE A.CHANGWAT = '" & SqlText(Key) & "' AND A.AMPUR  = '" & SqlText(Key2) & "' AND (IFNULL(A.STATUS,'') <> '0' AND A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') GROUP BY A.CHANGWAT,A.AMPUR,A.TAMBON ORDER BY A.CHANGWAT,A.AMPUR,A.TAMBON")
        If ds.Tables(0).Rows.Count > 0 Then
            For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Tambon = ds.Tables(0).Rows(k).Item("TAMBON").ToString
                tmpTambonName = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(Key, Key2, Tambon)
                ' Formats the count with thousands separators, for example 1234 becomes "
                ' [1,234]".
                sCOUNT = " [" & CInt(ds.Tables(0).Rows(k).Item("M_COUNT")).ToString("#,##0") & "]"
                FillTree3(Key, Key2, Tambon, "ต." & tmpTambonName & sCOUNT, M)
            Next k
        End If
        TreeView1.Refresh()
    End Sub


    ''' <summary>
    ''' Adds a sub-district node named by the concatenated province, district and sub-district
    ''' codes, which is the 6-character key ShowData expects. It then calls itself for each village
    ''' row to add village child nodes.
    ''' </summary>
    Private Sub FillTree3(ByVal Key As String, ByVal Key2 As String, ByVal Key3 As String, ByVal text As String, ByVal N As TreeNode)
        Dim M As TreeNode
        If N Is Nothing Then
            M = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            M = N.Nodes.Add(Key & Key2 & Key3, text, 0, 1)
        End If

        Dim sCOUNT As String = ""
        Dim ds As DataSet
        ' ORDER BY A.VILLAGE+1 makes MySQL sort the village codes as numbers, so "10" comes after
        ' "9" rather than after "1".
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE,COUNT(DISTINCT(B.ROWID)) AS m_COUNT", " m_home A LEFT JOIN m_community_activity B ON(CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = B.VID)", " WHERE A.CHANGWAT = '" & SqlText(Key) & "' AND A.AMPUR  = '" & SqlText(Key2) & "' AND A.TAMBON  = '" & SqlText(Key3) & "' AND (IFNULL(A.STATUS,'') <> '0' AND A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8') GROUP BY A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE ORDER BY A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE+1")
        If ds.Tables(0).Rows.Count > 0 Then
            For l As Integer = 0 To ds.Tables(0).Rows.Count - 1
                tmpVILLAGE = ds.Tables(0).Rows(l).Item("VILLAGE").ToString
                sCOUNT = " [" & CInt(ds.Tables(0).Rows(l).Item("M_COUNT")).ToString("#,##0") & "]"
                ' The village label drops leading zeros through CInt, for example "05" shows as
                ' "ม.5". The nested call names the village node with all four codes joined.
                FillTree3(Key & Key2, Key3, tmpVILLAGE, "ม." & CInt(tmpVILLAGE).ToString("#0") & sCOUNT, M)
            Next l
        End If
        TreeView1.Refresh()
    End Sub

    Private Sub TreeView1_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ShowData()
    End Sub

    ''' <summary>
    ''' Fills the list with the activities of the selected node and enables Add. Nodes whose names
    ''' are shorter than 6 characters (province and district) only reset the heading and focus.
    ''' </summary>
    Private Sub ShowData()
        ID = TreeView1.SelectedNode.Name
        lblVIDNAME.Text = ""
        Cursor.Current = Cursors.WaitCursor
        If ID.ToString.Length >= 6 Then
            lblVID.Text = ID
            Dim ds As DataSet
            If ID.ToString.Length = 6 Then
                lblVIDNAME.Text = "ตำบล " & tmpTambonName
                ' For a sub-district, matching the first 6 characters of VID brings in activities
                ' from every village in it and also those saved at sub-district level with village
                ' "00". Rows marked STATUS_AF '8' (deleted) are left out.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_community_activity", " WHERE SUBSTR(VID,1,6) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' ORDER BY DATE_START DESC")
            ElseIf ID.ToString.Length = 8 Then
                lblVIDNAME.Text = "ตำบล " & tmpTambonName & " หมู่ที่ " & ID.ToString.Substring(6, 2)
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_community_activity", " WHERE VID = '" & SqlText(ID) & "' ORDER BY DATE_START DESC")
            End If

            ' With no rows the list is cleared here, because DisplayData is the only other place
            ' that clears it.
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
                Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView2.Items.Clear()
                Label2.Text = "จำนวน 0 รายการ"
            End If
        End If

        Cursor.Current = Cursors.Default
        txtDATE_START.Select()

        cmdAdd.Enabled = True

    End Sub

    ''' <summary>
    ''' Rebuilds ListView2 from the rows, one item per activity, with sub-items in the same order as
    ''' the columns added in Load. BeginUpdate and EndUpdate stop the list from repainting for each
    ''' row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strARG() As String = Nothing
        Try
            Dim dr As DataRow
            Dim itmX As ListViewItem

            Dim DATE_START As String = ""
            Dim DATE_FINISH As String = ""
            Dim m_update As String = ""
            Dim dupdate As String = ""

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                ' The first cell holds ROWID. ListView2Action reads it back as SubItems(0).
                itmX = ListView2.Items.Add(dr("ROWID"))

                If Not IsDBNull(dr("VID")) Then
                    itmX.SubItems.Add(dr("VID"))
                Else
                    itmX.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DATE_START")) Then
                    If dr("DATE_START") <> "" Then
                        ' The stored value is a Gregorian yyyyMMdd. "2023" + 543 is worked out as
                        ' a number (2566) and then joined to "0115" to give "25660115" before it
                        ' is parsed and shown as a short date.
                        itmX.SubItems.Add(Date.ParseExact(dr("DATE_START").ToString.Substring(0, 4) + 543 & dr("DATE_START").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        itmX.SubItems.Add("")
                    End If
                Else
                    itmX.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DATE_FINISH")) Then
                    If dr("DATE_FINISH") <> "" Then
                        itmX.SubItems.Add(Date.ParseExact(dr("DATE_FINISH").ToString.Substring(0, 4) + 543 & dr("DATE_FINISH").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        itmX.SubItems.Add("")
                    End If
                Else
                    itmX.SubItems.Add("")
                End If

                If Not IsDBNull(dr("COMACTIVITY")) Then
                    itmX.SubItems.Add(dr("COMACTIVITY"))
                Else
                    itmX.SubItems.Add("")
                End If

                If Not IsDBNull(dr("COMACTIVITY")) Then
                    ' Looks up the activity name for each row, so a long list makes one query per
                    ' row.
                    itmX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_COMACTIVITY(dr("COMACTIVITY")))
                Else
                    itmX.SubItems.Add("")
                End If

            If Not IsDBNull(dr("PROVIDER")) Then
                itmX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                ' Puts the combo back on the provider in the text box after the lookup, so the
                ' editor's provider choice stays shown.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                itmX.SubItems.Add("")
            End If

                If Not IsDBNull(dr("CODE_ID")) Then
                    itmX.SubItems.Add(dr("CODE_ID"))
                Else
                    itmX.SubItems.Add("")
                End If

                If Not IsDBNull(dr("D_UPDATE")) Then
                    If dr("D_UPDATE") <> "" Then
                        ' The date part is checked first with CheckDate on a dd/MM/yyyy form. Only
                        ' when it passes are all 14 digits (date plus HHmmss) parsed, for example
                        ' "20230115093000" becomes "25660115093000".
                        If CheckDate(Date.ParseExact(dr("D_UPDATE").ToString.Substring(0, 4) + 543 & dr("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                            itmX.SubItems.Add("")
                        Else
                            itmX.SubItems.Add(Date.ParseExact(dr("D_UPDATE").ToString.Substring(0, 4) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        itmX.SubItems.Add("")
                    End If
                Else
                    itmX.SubItems.Add("")
                End If

            ' Even rows get a light blue band. The STATUS_AF '0' check runs after it, so orange
            ' wins for error rows.
            If (itmX.Index Mod 2 = 0) Then
                itmX.BackColor = Color.LightSkyBlue
            End If

            If CDbl(dr("STATUS_AF").ToString) = 0 Then
                itmX.BackColor = Color.Orange
            End If

        Next

            ListView2.EndUpdate()

        Catch ex As Exception
            ' Any failure while filling the list shows the message under "Error002". Rows added
            ' before the failure stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sets chkData and colours each field: pink for invalid, yellow for valid. The start date is
    ''' required, the finish date is checked only when filled, and the activity code must always
    ''' pass CheckCOMACTIVITY.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        ' Removing "/" and "_" turns an empty masked date into "", so a blank mask counts as
        ' empty.
        If txtDATE_START.Text.Replace("/", "").Replace("_", "") = "" Then
            chkData = False
            txtDATE_START.BackColor = Color.LightPink
        Else
            If Not CheckDate(txtDATE_START.Text) Then
                chkData = False
                txtDATE_START.BackColor = Color.LightPink
            Else
                txtDATE_START.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If
        If txtDATE_FINISH.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtDATE_FINISH.Text) Then
                chkData = False
                txtDATE_FINISH.BackColor = Color.LightPink
            Else
                txtDATE_FINISH.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If
        If Not CheckCOMACTIVITY(txtCOMACTIVITY.Text) Then
            txtCOMACTIVITY.BackColor = Color.LightPink
            chkData = False
        Else
            txtCOMACTIVITY.BackColor = Color.FromArgb(255, 255, 128)
        End If

    End Sub

    ''' <summary>
    ''' On Enter, rejects a malformed start date or one later than today and clears it. Otherwise it
    ''' runs CheckData and moves focus to the finish date.
    ''' </summary>
    Private Sub txtDATE_START_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_START.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_START.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(txtDATE_START.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_START.Clear()
                        txtDATE_START.BackColor = Color.LightPink
                        txtDATE_START.Select()
                        Exit Sub
                    Else
                        Dim ss As Date, d As Date
                        ss = CDate(txtDATE_START.Text)
                        ' The typed year is 543 ahead, so it is shifted back before the Gregorian
                        ' yyyyMMdd text goes to CheckDateToday.
                        d = ss.AddYears(-543)
                        If Not CheckDateToday(d.ToString("yyyyMMdd")) Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_START.Clear()
                            txtDATE_START.BackColor = Color.LightPink
                            txtDATE_START.Select()
                            Exit Sub
                        End If
                    End If
                End If
                CheckData()
                txtDATE_FINISH.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same checks as the Enter handler when focus leaves, without moving focus.
    ''' </summary>
    Private Sub txtDATE_START_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtDATE_START.Leave
        If txtDATE_START.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtDATE_START.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_START.Clear()
                txtDATE_START.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim ss As Date, d As Date
                ss = CDate(txtDATE_START.Text)
                d = ss.AddYears(-543)
                If Not CheckDateToday(d.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_START.Clear()
                    txtDATE_START.BackColor = Color.LightPink
                End If
            End If
        End If
    End Sub
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Copies the picker date as dd/MM/yyyy into the start date box. The lost-focus and
                ' value-changed handlers below do the same.
                txtDATE_START.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_START.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        txtDATE_FINISH.Select()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_START.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub cmdDATE_START_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Enter handler for the finish date: same validation as the start date, then focus moves to
    ''' the activity code.
    ''' </summary>
    Private Sub txtDATE_FINISH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_FINISH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_FINISH.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not CheckDate(txtDATE_FINISH.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_FINISH.Clear()
                        txtDATE_FINISH.BackColor = Color.LightPink
                        txtDATE_FINISH.Select()
                        Exit Sub
                    Else
                        Dim ss As Date, d As Date
                        ss = CDate(txtDATE_FINISH.Text)
                        d = ss.AddYears(-543)
                        If Not CheckDateToday(d.ToString("yyyyMMdd")) Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_FINISH.Clear()
                            txtDATE_FINISH.BackColor = Color.LightPink
                            txtDATE_FINISH.Select()
                            Exit Sub
                        End If
                    End If
                End If
                CheckData()
                txtCOMACTIVITY.Select()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtDATE_FINISH_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtDATE_FINISH.Leave
        If txtDATE_FINISH.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtDATE_FINISH.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_FINISH.Clear()
                txtDATE_FINISH.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim ss As Date, d As Date
                ss = CDate(txtDATE_FINISH.Text)
                d = ss.AddYears(-543)
                If Not CheckDateToday(d.ToString("yyyyMMdd")) Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_FINISH.Clear()
                    txtDATE_FINISH.BackColor = Color.LightPink
                End If
            End If
        End If
    End Sub

    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_FINISH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtDATE_FINISH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtCOMACTIVITY.Select()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtDATE_FINISH.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    Private Sub cmdDATE_FINISH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' On Enter, an invalid activity code is selected again for retyping. A valid one shows its
    ''' name and moves focus to the provider. CheckData runs in both cases so the colours and
    ''' chkData follow.
    ''' </summary>
    Private Sub txtCOMACTIVITY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCOMACTIVITY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not CheckCOMACTIVITY(txtCOMACTIVITY.Text) Then
                    MessageBox.Show("บันทึกรหัสกิจกรรมไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCOMACTIVITY.Select()
                    txtCOMACTIVITY.SelectAll()
                Else
                    lblCOMACTIVITY.Text = ClsBusiness.Lc_Business.SELECT_NAME_COMACTIVITY(txtCOMACTIVITY.Text)
                    txtPROVIDER.Select()
                End If
                CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCOMACTIVITY_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtCOMACTIVITY.Leave

        ' An empty code skips the message box, but CheckData still runs, so the field colour and
        ' chkData still follow the empty value.
        If Not txtCOMACTIVITY.Text = "" Then
            If Not CheckCOMACTIVITY(txtCOMACTIVITY.Text) Then
                MessageBox.Show("บันทึกรหัสกิจกรรมไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCOMACTIVITY.Select()
                txtCOMACTIVITY.SelectAll()
            Else
                lblCOMACTIVITY.Text = ClsBusiness.Lc_Business.SELECT_NAME_COMACTIVITY(txtCOMACTIVITY.Text)
                txtPROVIDER.Select()
            End If
        End If
        CheckData()
    End Sub

    Private Sub cmdCOMACTIVITY_Click(sender As System.Object, e As System.EventArgs) Handles cmdCOMACTIVITY.Click
        ' The picker dialog returns its choice through the shared cCOMACTIVITY. It is reset to ""
        ' after reading so that an old choice is not picked up next time.
        Dim frm As New frmComActivityList
        frm.ShowDialog()
        txtCOMACTIVITY.Text = cCOMACTIVITY
        lblCOMACTIVITY.Text = ClsBusiness.Lc_Business.SELECT_NAME_COMACTIVITY(txtCOMACTIVITY.Text)
        cCOMACTIVITY = ""
        CheckData()
    End Sub


    ''' <summary>
    ''' Updates the row picked last in the list (tmpROWID) with the edited fields, sets STATUS_AF
    ''' '2' and stamps the update time and user, then reloads the list for the selected node.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        If chkData = False Then
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ กรุณาบันทึกข้อมูลให้ครบถ้วนก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim ss As Date, d As Date
        Dim DATE_START As String
        ' CDate reads the box with the current culture, and AddYears(-543) turns "15/01/2566" into
        ' 2023-01-15, stored as "20230115".
        ss = CDate(txtDATE_START.Text)
        d = ss.AddYears(-543)
        DATE_START = d.ToString("yyyyMMdd")

        Dim DATE_FINISH As String = ""
        If Not txtDATE_FINISH.Text.Replace("/", "").Replace("_", "") = "" Then
            ss = CDate(txtDATE_FINISH.Text)
            d = ss.AddYears(-543)
            DATE_FINISH = d.ToString("yyyyMMdd")
        End If

        Dim VID As String = ""
        ' A 6-character sub-district id gets village "00" added, so it fits the 8-character VID.
        If lblVID.Text.Length = 6 Then
            VID = lblVID.Text & "00"
        Else
            VID = lblVID.Text
        End If

        If VID = "" Then
            MessageBox.Show("กรุณากำหนดหมู่บ้านก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Backslashes and quotes are doubled so the text fits inside a MySQL quoted string, as
            ' SqlText does.
            Dim COMACTIVITY As String = txtCOMACTIVITY.Text.Replace("\", "\\").Replace("'", "''")
            Dim provider As String = txtPROVIDER.Text.Replace("\", "\\").Replace("'", "''")
            ' Takes the first four characters of the server time text as a year, subtracts 543,
            ' and appends the next ten characters. This gives a yyyyMMddHHmmss value that
            ' DisplayData shifts back up by 543 for display.
            Dim m_update As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_community_activity", "DATE_START= '" & DATE_START & "',DATE_FINISH = '" & DATE_FINISH & "', COMACTIVITY = '" & COMACTIVITY & "',PROVIDER = '" & provider & "',D_UPDATE = '" & m_update & "', STATUS_AF = '2', USER_REC = '" & vUSERID & "'", "ROWID = '" & SqlText(tmpROWID) & "'")

            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            ShowData()

        End If
    End Sub


    ''' <summary>
    ''' Inserts a new activity for the area in lblVID using the same date, VID and escaping rules as
    ''' Save, with STATUS_AF '2'. It then clears the fields and reloads the list.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        If chkData = False Then
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ กรุณาบันทึกข้อมูลให้ครบถ้วนก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim ss As Date, d As Date
        Dim DATE_START As String
        ss = CDate(txtDATE_START.Text)
        d = ss.AddYears(-543)
        DATE_START = d.ToString("yyyyMMdd")

        Dim DATE_FINISH As String = ""

        If Not txtDATE_FINISH.Text.Replace("/", "").Replace("_", "") = "" Then
            ss = CDate(txtDATE_FINISH.Text)
            d = ss.AddYears(-543)
            DATE_FINISH = d.ToString("yyyyMMdd")
        End If


        Dim VID As String = ""
        If lblVID.Text.Length = 6 Then
            VID = lblVID.Text & "00"
        Else
            VID = lblVID.Text
        End If

        Dim COMACTIVITY As String = txtCOMACTIVITY.Text.Replace("\", "\\").Replace("'", "''")
        Dim provider As String = txtPROVIDER.Text.Replace("\", "\\").Replace("'", "''")

        Dim m_update As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        If VID = "" Then
            MessageBox.Show("กรุณากำหนดหมู่บ้านก่อน!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_activity (HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(VID) & "','" & DATE_START & "','" & DATE_FINISH & "','" & COMACTIVITY & "','" & provider & "','" & m_update & "','" & vUSERID & "','2'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdAdd.Enabled = True
            ClearData()
            ShowData()

        End If
    End Sub

    ''' <summary>
    ''' If several rows are selected, the last one wins. If none is selected, tmpROWID keeps its
    ''' earlier value and that row is loaded again.
    ''' </summary>
    Private Sub ListView2Action()
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim itmX As ListViewItem = ListView2.SelectedItems(i)
            tmpROWID = itmX.SubItems(0).Text
        Next

        If tmpROWID <> "" Then
            Dim ds As DataSet
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_community_activity", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("VID")) Then
                    lblVID.Text = ds.Tables(0).Rows(0).Item("VID")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_START")) Then
                    If ds.Tables(0).Rows(0).Item("DATE_START") <> "" Then
                        ' Shows the stored date in the form's dd/MM/yyyy entry format with the
                        ' year raised by 543, the reverse of the conversion in Save and Add.
                        txtDATE_START.Text = Date.ParseExact(ds.Tables(0).Rows(0).Item("DATE_START").Substring(0, 4) + 543 & ds.Tables(0).Rows(0).Item("DATE_START").Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_FINISH")) Then
                    If ds.Tables(0).Rows(0).Item("DATE_FINISH") <> "" Then
                        txtDATE_FINISH.Text = Date.ParseExact(ds.Tables(0).Rows(0).Item("DATE_FINISH").Substring(0, 4) + 543 & ds.Tables(0).Rows(0).Item("DATE_FINISH").Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("COMACTIVITY")) Then
                    txtCOMACTIVITY.Text = ds.Tables(0).Rows(0).Item("COMACTIVITY")
                    lblCOMACTIVITY.Text = ClsBusiness.Lc_Business.SELECT_NAME_COMACTIVITY(txtCOMACTIVITY.Text)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) Then
                    txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("CODE_ID")) Then
                    lblErrorCode.Text = ds.Tables(0).Rows(0).Item("CODE_ID")
                    ' CODE_ID holds comma-separated error codes. Their descriptions become the
                    ' tooltip on the label.
                    LoadValidateResult(lblErrorCode.Text)
                End If
                CheckData()
            End If
            ' With a row loaded, Save and Delete act on it and Add is disabled until Save, Delete
            ' or Add runs again.
            cmdSave.Enabled = True
            cmdAdd.Enabled = False
            cmdDel.Enabled = True
        End If
    End Sub

    Private Sub ListView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ListView2Action()
    End Sub

    ''' <summary>
    ''' Splits the codes on commas, looks each up in l_configcheck, and joins the descriptions with
    ''' commas into tmpErrorDesc2. An empty input returns before the tooltip is set, so the earlier
    ''' tooltip text stays.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim sx As String = ""
        tmpErrorDesc2 = ""
        Dim strARG() As String = Nothing
        Dim str As String
        Try
            If strVal = "" Then
                Exit Sub
            End If
            strARG = strVal.Split(",")
            For Each str In strARG
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(str) & "'")

                If ds.Tables(0).Rows.Count > 0 Then
                    sx = ds.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = sx
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & sx
                End If
            Next
        Catch ex As Exception

        End Try

        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub

    Private Sub cmdDataError_Click(sender As System.Object, e As System.EventArgs) Handles cmdDataError.Click
        ' ckFile tells the error list dialog which table's errors to show. After it closes, a
        ' chosen id arrives in pPID, is moved to cVID and cleared, and the list is reloaded.
        ckFile = "COMMUNITY_ACTIVITY"
        Dim frmEL As New frmErrorList
        frmEL.ShowDialog()
        If pPID <> "" Then
            cVID = pPID
            pPID = ""
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' Soft delete: the row stays in the table with STATUS_AF '8'. The tree counts and the
    ''' sub-district list leave it out.
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If


        Dim m_update As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_community_activity", " STATUS_AF = '8', D_UPDATE = '" & m_update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearData()
        ShowData()

    End Sub

    Private Sub ClearData()
        lblVID.Text = ""
        lblVIDNAME.Text = ""
        txtDATE_START.Text = ""
        txtDATE_FINISH.Text = ""
        txtCOMACTIVITY.Text = ""
        lblCOMACTIVITY.Text = ""
        txtPROVIDER.Text = ""
        ' Puts the provider combo back on its first entry.
        cboPROVIDER.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' On Enter, an unknown provider code is selected for retyping. A valid one moves the combo to
    ''' match, and focus goes to Save when a row is being edited, or to Add otherwise.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If Not CheckPROVIDER(txtPROVIDER.Text) Then
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    Else
                        cboPROVIDER.SelectedValue = txtPROVIDER.Text

                    End If
                Catch ex As Exception
                End Try
                CheckData()
                If cmdSave.Enabled Then
                    cmdSave.Focus()
                Else
                    cmdAdd.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, so setting SelectedValue in code
    ''' elsewhere does not write back into the text box.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        If cmdSave.Enabled Then
            cmdSave.Focus()
        Else
            cmdAdd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted MySQL literal by doubling backslashes and quotes,
    ''' for example O'Neil becomes O''Neil. Nothing becomes "".
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rows with STATUS_AF '0' are the ones DisplayData colours orange. Any such row shows the
    ''' data-error button.
    ''' </summary>
    Private Sub CheckError()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_community_activity  ", "WHERE  STATUS_AF = '0' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If
    End Sub

End Class
