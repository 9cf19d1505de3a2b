''' <summary>
''' Lets a user pick the lab tests booked for one patient on an appointment date and save them to
''' n_lab_appoint. On load the form fills three lists: the active lab price list as the checkable
''' booking list (ListView1), the patient's visit history (ListView3), and, once a visit is picked,
''' that visit's follow-up lab rows (ListView2). Checks in ListView1 come from three sources, and
''' all of them match on the lab code held in the item text: saved appointments for the entered
''' date, a lab group chosen in cboCUP, and checked follow-up rows copied over by cmdAddData. Saving
''' replaces every stored row for the patient and date with the current checks.
''' </summary>
Public Class frmLabAppoint

#Region "GloBalVariable"

    ''' <summary>
    ''' SEQ of the visit last picked in ListView3. ListView3Action sets it and uses it to fetch that
    ''' visit's follow-up labs, and it keeps its old value when no row is selected.
    ''' </summary>
    Dim tmpSEQ As String = ""

#End Region


#Region "FORMLOAD"
    Private Sub frmLabAppoint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stays disabled until a selected visit has follow-up lab rows to copy (see
        ' ListView3Action).
        cmdAddData.Enabled = False

        ' Only the text is prefilled here. ListView1 checks for that date are not loaded on start,
        ' because SearchLAB runs only from the date controls.
        If sAPDATE <> "" Then txtDATE_SERV.Text = sAPDATE

#Region "Listview Header for การตรวจ Lab"
        With ListView1
            ' Column 0 carries the lab code as the item text, and SearchLAB, cmdAddData and cboCUP
            ' all match against it. Columns of width 0 stay hidden but still keep LABCOST, UNIT
            ' and RESULT_TYPE in their subitems.
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 450, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("LABCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("RESULT_TYPE", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

#End Region

#Region "Listview Header for ประวัติการรับบริการ"
        With ListView3
            ' The hidden column 0 holds the visit SEQ that ListView3Action reads back from
            ' SubItems(0).
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 500, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

#End Region

#Region "Listview Header  for การตรวจ Lab"
        With ListView2
            ' The eleven columns follow the order in which DisplayData2 adds subitems. Column 5
            ' keeps the raw LABRESULT hidden, column 6 shows its described text, and the hidden
            ' last column keeps ROWID.
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 300, HorizontalAlignment.Left)
            .Columns.Add("ราคาค่าบริการ", 0, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 0, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)
            .Columns.Add("ผลการตรวจ", 0, HorizontalAlignment.Right)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Right)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("LABFU", 0, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
#End Region

        ' Distinct group names feed cboCUP. Setting SelectedIndex in code does not raise
        ' SelectionChangeCommitted, so no group is pre-checked on load.
        Dim DS2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LABGROUP", "l_lab_group", " GROUP BY LABGROUP")
        If DS2.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = DS2.Tables(0)
                .DisplayMember = "LABGROUP"
                .ValueMember = "LABGROUP"
                .SelectedIndex = 0
            End With
        Else
            cboCUP.Enabled = False
        End If

        ' History is loaded only when a patient id is set. Otherwise ListView3 and ListView2 stay
        ' empty and cmdAddData stays disabled.
        If pPID <> "" Then
            ShowData()
        End If

        ' Only lab prices with STATUS '1' are listed, ordered by lab code.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' ORDER BY LAB_CODE ")
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayDataLAB(DS)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

#End Region


#Region "SearchLAB"
    Private Sub SearchLAB()
        ' The date text is reformatted to yyyyMMdd, then the first four digits are implicitly
        ' converted to a number and lowered by 543, so "25670315" becomes "20240315". That is the
        ' form in which APDATE is matched here and written by cmdSave.
        Dim chkDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        chkDate = (chkDate.ToString().Substring(0, 4) - 543) & chkDate.ToString().Substring(4, 4)

        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_lab_appoint ", " WHERE PID = '" & pPID & "' AND APDATE = '" & chkDate & "'  ")
        If DS.Tables(0).Rows.Count > 0 Then
            Dim tmpLABCODE As String
            ' Each saved LABCODE checks every ListView1 item whose code equals it, and codes not
            ' in the list are skipped. When rows are found, existing checks are not cleared first.
            For x As Integer = 0 To DS.Tables(0).Rows.Count - 1
                tmpLABCODE = DS.Tables(0).Rows(x)("LABCODE")
                For y As Integer = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(y).Text = tmpLABCODE Then
                        ListView1.Items(y).Checked = True
                    End If
                Next
            Next
        Else
            ' With no saved appointment for the date, every check is removed.
            For x As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(x).Checked = False
            Next
        End If
    End Sub
#End Region

#Region "DisplayData Lab"
    ''' <summary>
    ''' Rebuilds ListView1 from an l_labprice result, one item per row, adding subitems in the
    ''' column order set on load. A null field becomes "-".
    ''' </summary>
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim row As DataRow
        Dim item As ListViewItem
        Dim data() As String = Nothing
        Dim Temp_ As String
        Dim COLOR_STATUS As Color
        Cursor.Current = Cursors.WaitCursor
        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For p As Integer = 0 To ds.Tables(0).Rows.Count - 1

                row = ds.Tables(0).Rows(p)

                Temp_ = ""
                If Not IsDBNull(row("LAB_CODE")) Then
                    item = ListView1.Items.Add(row("LAB_CODE"))
                Else
                    item = ListView1.Items.Add("-")
                End If
                '--  รายการตรวจ
                If Not IsDBNull(row("LAB_DESC")) Then
                    ' The shown name joins both descriptions as "Thai (English)".
                    item.SubItems.Add(row("LAB_DESC") & " (" & row("LAB_DESC_ENG") & ")")
                Else
                    item.SubItems.Add("-")
                End If

                '--  ค่าบริการ
                If Not IsDBNull(row("LABPRICE")) Then
                    item.SubItems.Add(row("LABPRICE"))
                Else
                    item.SubItems.Add("-")
                End If

                '--  ราคาวัสดุ/ยา
                If Not IsDBNull(row("LABCOST")) Then
                    item.SubItems.Add(row("LABCOST"))
                Else
                    item.SubItems.Add("-")
                End If

                '--  UNIT
                If Not IsDBNull(row("UNIT")) Then
                    item.SubItems.Add(row("UNIT"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(row("RESULT_TYPE")) Then
                    item.SubItems.Add(row("RESULT_TYPE"))
                Else
                    item.SubItems.Add("-")
                End If

                '--- เปลี่ยนสี สลับแถว
                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
                ' A STATUS of "0" overrides the alternate-row tint with pink.
                If row("STATUS") = "0" Then item.BackColor = Color.LightPink
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' On any error the message is shown and the method returns at once.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "DisplayData เลือกผู้ป่วย"

    ''' <summary>
    ''' Lists the patient's visits joined to their ICD-10 text by PDX, newest date and time first,
    ''' leaving out visits whose STATUS_AF is '8'.
    ''' </summary>
    Private Sub ShowData()
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_service LEFT JOIN l_icd10 ON(PDX = CODE) ", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,TIME_SERV DESC")
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData(DS)
        Else
            ListView3.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView3 from the visit rows: the SEQ as hidden item text, the formatted visit
    ''' date, and the principal diagnosis code with its description.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row As DataRow
        Dim item As ListViewItem
        Dim tmpPID As String = ""
        Dim data() As String = Nothing
        Dim Temp_ As String
        Dim Temp_Date As DateTime
        Dim COLOR_STATUS As Color
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For p As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(p)
                '--- SEQ
                If row("SEQ") <> "" Then
                    item = ListView3.Items.Add(row("SEQ"))
                Else
                    item = ListView3.Items.Add("")
                End If

                '--- DATE_SERV
                If row("DATE_SERV") <> "" Then
                    ' The stored year is raised by 543 before parsing, the reverse of the shift in
                    ' SearchLAB and cmdSave. So "20240315" becomes "25670315", which is then shown
                    ' as day, short month and year in the current culture.
                    Temp_ = row("DATE_SERV").ToString().Substring(0, 4) + 543 & row("DATE_SERV").ToString().Substring(4, 4)
                    Temp_Date = DateTime.ParseExact(Temp_, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    item.SubItems.Add(Temp_Date.ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If

                '--- PDX
                If Not IsDBNull(row("PDX")) Then
                    ' A vICD10TH of "1" picks the Thai description, and any other value picks
                    ' English.
                    If vICD10TH = "1" Then
                        item.SubItems.Add(row("PDX") & " " & row("DESC_THAI"))
                    Else
                        item.SubItems.Add(row("PDX") & " " & row("DESC_ENG"))
                    End If
                Else
                    item.SubItems.Add("")
                End If

                If item.Index Mod 2 = 0 Then item.BackColor = Color.MintCream
                ' A STATUS_AF of "0" overrides the striping with orange.
                If row("STATUS_AF") = "0" Then item.BackColor = Color.Orange
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Reads the SEQ of the selected visit (the last one if several are selected) and loads that
    ''' visit's m_labfu rows with STATUS_AF '1' for this patient. cmdAddData is enabled exactly when
    ''' such rows exist. Both Click and ItemSelectionChanged call this, so one click can run it more
    ''' than once, and each run rebuilds ListView2 from scratch.
    ''' </summary>
    Private Sub ListView3Action()

        For x As Integer = 0 To ListView3.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView3.SelectedItems(x)
            tmpSEQ = item.SubItems(0).Text
        Next

        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_labfu ", " WHERE SEQ = '" & tmpSEQ & "' AND PID = '" & pPID & "' AND STATUS_AF = '1' ")
        If DS.Tables(0).Rows.Count > 0 Then
            DisplayData2(DS)
            cmdAddData.Enabled = True
        Else
            ListView2.Items.Clear()
            cmdAddData.Enabled = False
        End If
    End Sub

#End Region

#Region "ListView3Action"

    Private Sub ListView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView3.Click
        ListView3Action()
    End Sub

#End Region

#Region "DisplayData"

    ''' <summary>
    ''' Rebuilds ListView2 from m_labfu rows, adding subitems in the column order set on load. Name,
    ''' unit and result text come from lookups by lab code, so every row costs further queries.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim row As DataRow
        Dim item As ListViewItem
        Dim tmpPID As String = ""
        Dim data() As String = Nothing
        Dim Temp_ As String = ""
        Dim Temp_Date As DateTime
        Dim COLOR_STATUS As Color
        Dim dsLabResult As DataSet
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For p As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(p)
                Temp_ = ""
                '--- LABCODE หลัก
                If Not IsDBNull(row("LAB_CODE")) Then
                    item = ListView2.Items.Add(row("LAB_CODE"))
                    ' SELECT_NAME_LAB supplies the test name shown in column 1.
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB(row("LAB_CODE")))
                Else
                    item = ListView2.Items.Add("-")
                    item = ListView2.Items.Add("-")
                End If

                '--- PRICE
                If Not IsDBNull(row("PRICE")) Then
                    ' A null or empty PRICE is shown as "0.00", and PAYPRICE and COST below follow
                    ' the same rule.
                    If row("PRICE") <> "" Then
                        item.SubItems.Add(row("PRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If

                '--- PAYPRICE
                If Not IsDBNull(row("PAYPRICE")) Then
                    If row("PAYPRICE") <> "" Then
                        item.SubItems.Add(row("PAYPRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If

                '--- COST
                If Not IsDBNull(row("COST")) Then
                    If row("COST") <> "" Then
                        item.SubItems.Add(row("COST"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If

                '--- LABRESULT
                If Not IsDBNull(row("LABRESULT")) Then
                    item.SubItems.Add(row("LABRESULT"))
                Else
                    item.SubItems.Add("")
                End If

                '--- LABRE_DESC
                dsLabResult = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & row("LAB_CODE") & "'")
                ' When l_lab_result has entries for this code, the stored result is translated
                ' through SELECT_NAME_LABRESULT. Otherwise the raw LABRESULT is shown as it is.
                If dsLabResult.Tables(0).Rows.Count > 0 Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(row("LAB_CODE"), row("LABRESULT")))
                Else
                    item.SubItems.Add(row("LABRESULT"))
                End If

                '--- UNIT
                If Not IsDBNull(row("LAB_CODE")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(row("LAB_CODE")))
                Else
                    item.SubItems.Add("")
                End If

                '--- CHARGEITEM
                If Not IsDBNull(row("CHARGEITEM")) Then
                    ' A null CHARGEITEM is filled with "07".
                    item.SubItems.Add(row("CHARGEITEM"))
                Else
                    item.SubItems.Add("07")
                End If

                '--- LABTEST
                If Not IsDBNull(row("LABTEST")) Then
                    item.SubItems.Add(row("LABTEST"))
                Else
                    item.SubItems.Add("")
                End If

                ' ROWID goes last, at subitem index 10, matching the hidden ROWID column.
                item.SubItems.Add(row("ROWID"))

                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#End Region

#Region "Listview 3 item selection Changed"

    Private Sub ListView3_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView3.ItemSelectionChanged
        ListView3Action()
    End Sub

#End Region

#Region "Action Button"

    ''' <summary>
    ''' Checks or unchecks every follow-up row in ListView2 to match chkAll.
    ''' </summary>
    Private Sub chkAll_Click(sender As Object, e As EventArgs) Handles chkAll.Click
        If chkAll.Checked = True Then
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
        Else
            For i As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' For each checked follow-up row, checks the ListView1 item with the same lab code. Other
    ''' ListView1 checks stay as they are, and codes missing from the price list are skipped.
    ''' </summary>
    Private Sub cmdAddData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddData.Click
        Dim tLabCode As String = ""

        For Each oItem As ListViewItem In ListView2.Items
            If oItem.Checked = True Then
                tLabCode = oItem.SubItems(0).Text
                For x = 0 To ListView1.Items.Count - 1
                    If ListView1.Items(x).Text = tLabCode Then
                        ListView1.Items(x).Checked = True
                    End If
                Next
            End If
        Next
    End Sub
#End Region

#Region "Save Data"

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        Dim tLabCode As String = ""

        ' The date counts as empty when nothing remains after removing the "_" and "/" characters.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันนัดหมายบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        Dim chkDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        chkDate = (chkDate.ToString().Substring(0, 4) - 543) & chkDate.ToString().Substring(4, 4)
        ' Deleting before inserting makes the saved set equal the current checks. With no item
        ' checked, the date ends up with no appointments at all.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("n_lab_appoint", " WHERE PID = '" & pPID & "' AND APDATE = '" & chkDate & "'")

        For Each oItem As ListViewItem In ListView1.Items
            If oItem.Checked = True Then
                tLabCode = oItem.SubItems(0).Text
                ' One row is written per checked test. The SEQ written comes from sSEQ, not from
                ' tmpSEQ of the selected visit.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_lab_appoint (PID,APDATE,LABCODE,SEQ)", "'" & pPID & "','" & chkDate & "','" & tLabCode & "','" & sSEQ & "'")
            End If
        Next
        MessageBox.Show("บันทึกการนัดหมายตรวจ Lab เรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region

#Region "DateTimePicker"

    ''' <summary>
    ''' On Enter, the text is checked with CheckDate. An invalid date clears the box and tints it
    ''' pink, while a valid one reloads the ListView1 checks. Any exception is caught and dropped,
    ''' which leaves the lists as they were.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        Exit Sub
                    End If
                    SearchLAB()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the picker copies its value into the text box as dd/MM/yyyy and reloads the checks
    ''' for that date.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        SearchLAB()
    End Sub

    ''' <summary>
    ''' Despite its name this handler is attached to DateTimePicker1, so every picker change also
    ''' rewrites the text box and reruns SearchLAB.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        SearchLAB()
    End Sub

    ''' <summary>
    ''' Enter copies the date the same way LostFocus does. Focus returns to the text box whichever
    ''' key was pressed.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                SearchLAB()
            End If
        Catch ex As Exception
        End Try
        txtDATE_SERV.Select()
    End Sub

    ''' <summary>
    ''' Carries no Handles clause. When called, it only makes DateTimePicker1 visible.
    ''' </summary>
    Private Sub cmdDDISCHARGE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DateTimePicker1.Visible = True

    End Sub

#End Region

#Region "Event Combobox"

    ''' <summary>
    ''' Replaces the current ListView1 checks with the tests of the chosen group. All items are
    ''' unchecked first, then each LABCODE listed for the group in l_lab_group checks the item with
    ''' that code.
    ''' </summary>
    Private Sub cboCUP_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCUP.SelectionChangeCommitted
        For Each itm As ListViewItem In ListView1.Items
            itm.Checked = False
        Next

        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LABCODE", "l_lab_group", " WHERE LABGROUP = '" & cboCUP.SelectedValue & "'")
        If DS.Tables(0).Rows.Count > 0 Then
            Dim tLabCode As String
            For i As Integer = 0 To DS.Tables(0).Rows.Count - 1
                tLabCode = DS.Tables(0).Rows(i)("LABCODE")
                For Each itm As ListViewItem In ListView1.Items
                    If itm.SubItems(0).Text = tLabCode Then
                        itm.Checked = True
                    End If
                Next
            Next
        End If
    End Sub

#End Region

#Region "Action Extend DATE_SERV"

    ''' <summary>
    ''' Moves the entered date 7 days ahead and writes it back as ddMMyyyy with no separators.
    ''' ListView1 checks are not reloaded for the new date.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(7).ToString("ddMMyyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same as Button8 but with a 14-day step.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(14).ToString("ddMMyyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same as Button8 but with a 21-day step.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(21).ToString("ddMMyyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same as Button8 but with a 28-day step.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(28).ToString("ddMMyyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same 7-day step as Button8.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(7).ToString("ddMMyyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same 28-day step as Button9.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
            txtDATE_SERV.Text = CDate(txtDATE_SERV.Text).AddDays(28).ToString("ddMMyyyy")
        End If

    End Sub

#End Region

End Class
