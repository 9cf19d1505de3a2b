''' <summary>
''' Maintains the l_procedprice table of procedure service prices, showing each row joined with its
''' l_icd9 descriptions and the l_user name of whoever last saved it. Loading builds the grid
''' columns and the charge category combo, then a one-shot timer calls ShowData, which builds a
''' WHERE clause from the option buttons and search box and passes the rows to DisplayData.
''' Procedure codes are picked through the ListView5 popup, filled by code-prefix or description
''' searches. Clicking a grid row runs ListView1Action, which copies the row into the edit boxes and
''' switches from add mode to save/delete mode until ClearData switches back. Every write (add,
''' save, delete, bulk seeding, text import) goes through the business entity layer and is followed
''' by ShowData, and module-level values such as vICD9TH, vUSERID, dProcedCode and pROWID link this
''' form to others.
''' </summary>
Public Class frmProcedPrice

    ''' <summary>
    ''' Code most recently taken from a popup selection; it persists between calls, so a selection
    ''' change that leaves nothing selected keeps the previous code.
    ''' </summary>
    Private tmpPROCEDCODE As String = ""
    ''' <summary>
    ''' Set by ListView1Action to the grid index of the last row whose code equals the edit box.
    ''' </summary>
    Private tmpSelectItem As Integer = 0

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and single quotes. For
    ''' example, the input O'Neil\X becomes O''Neil\\X. Backslashes are replaced first so the quote
    ''' doubling is not itself altered.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Escape closes the code popup from anywhere on the form, in addition to the Escape handling
    ''' in txtPROCEDCODE_KeyDown.
    ''' </summary>
    Private Sub frmProcedPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If (ListView5.Visible = True) Then
                    ListView5.Visible = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Starts in add mode: save, delete and the invalid-code picture are hidden or disabled until
    ''' ListView1Action selects a row.
    ''' </summary>
    Private Sub frmProcedPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListView5.Visible = False
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        picPx.Visible = False

        With ListView1
            ' Column order here fixes the SubItems indices used everywhere else: 0 hidden code, 1
            ' charge category, 2 code, 3 ICD9CM, 4 CSMBS, 5 description, 6 price, 7 cost, 8 user,
            ' 9 update time, 10 hidden status. DisplayData adds values in this order and
            ' ListView1Action reads them back by index, so inserting a column means updating both.
            .Columns.Add("Procedcode", 0, HorizontalAlignment.Center)
            .Columns.Add("หมวดค่าบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ICD9CM", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสกรมบัญชีกลาง", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ราคาค่าบริการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 100, HorizontalAlignment.Right)
            .Columns.Add("บันทึกโดย", 150, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Center)
            .Columns.Add("STATUS", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Popup columns are code, hidden VALID flag, Thai description, English description,
        ' matching the order DisplayDataPx adds them.
        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            ' Both description columns always exist; vICD9TH only decides which one gets width 450
            ' and which is hidden at width 0.
            If (vICD9TH = "1") Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        'จัดการในส่วนของการนำข้อมูลมาแสดงที่หน้าจอหลัก-------------------------
        Dim ds As DataSet
        ' The combo shows "code = description" but its value is the trimmed-free raw code, and the
        ' IN list holds the same seven categories that the opt1 to opt7 filters in ShowData use.
        ' If no category row comes back, the combo is left unbound and SelectedValue assignments
        ' elsewhere have no list to match.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(CHARGEITEm_CODE),' = ',CHARGEITEm_DESC) AS CHARGEITEm_DESC,CHARGEITEm_CODE", "l_chargeitem", " WHERE CHARGEITEm_CODE IN('02','08','09','11','13','14','15') ORDER BY CHARGEITEm_CODE")
        If (ds.Tables(0).Rows.Count > 0) Then
            With cboCHARGEITEM
                .DataSource = ds.Tables(0)
                .DisplayMember = "CHARGEITEm_DESC"
                .ValueMember = "CHARGEITEm_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' The first grid load is deferred to the timer tick so the form can appear before the
        ' query runs.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Runs ShowData once under a wait cursor and then disables itself, so the 100 ms interval set
    ''' here never produces a second tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call ShowData()

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database using the current option button and search text, and
    ''' updates the row count label.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim xstr As String = ""
        Dim SQL_WHERE As String = ""
        ' Each option button maps to one CHARGEITEM code; optAll adds no category condition.
        If (optAll.Checked = True) Then
            xstr = ""
        ElseIf (opt1.Checked = True) Then
            xstr = " WHERE CHARGEITEM = '11' "
        ElseIf (opt2.Checked = True) Then
            xstr = " WHERE CHARGEITEM = '13' "
        ElseIf (opt3.Checked = True) Then
            xstr = " WHERE CHARGEITEM = '14' "
        ElseIf (opt4.Checked = True) Then
            xstr = " WHERE CHARGEITEM = '15' "
        ElseIf (opt5.Checked = True) Then
            xstr = " WHERE CHARGEITEM = '08' "
        ElseIf (opt6.Checked = True) Then
            xstr = " WHERE CHARGEITEM = '09' "
        ElseIf (opt7.Checked = True) Then
            xstr = " WHERE CHARGEITEM = '02' "
        End If

        ' The search text matches the code as a prefix but the English and Thai descriptions
        ' anywhere in the text; for example "01" finds code 0123 but not 1001, while a description
        ' search for "scan" finds "CT scan of head".
        If (txtSearch.Text <> "") Then
            SQL_WHERE = " AND (CODE LIKE '" & SqlText(txtSearch.Text) & "%' OR DESC_ENG LIKE '%" & SqlText(txtSearch.Text) & "%' OR DESC_THA LIKE '%" & SqlText(txtSearch.Text) & "%') "
        End If

        ' Both joins are inner joins, so a price row whose code is missing from l_icd9 or whose
        ' USER_REC is missing from l_user is not listed. ICD9CM, CLAIM and CSMBS are wrapped in
        ' IFNULL so those columns come back as empty strings instead of nulls.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(ICD9CM,'') AS ICD9CM,CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CLAIM,'') AS CLAIM,IFNULL(CSMBS,'') AS CSMBS", _
                                   " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", _
                                   " " & xstr & SQL_WHERE & " ORDER BY PROCEDCODE ")
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData(ds)
            ' The count is formatted with a thousands separator, e.g. 1234 rows shows as 1,234.
            Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 with one item per row, adding sub-items strictly in the column order defined
    ''' in the Load handler.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row_items() As String = Nothing
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim v_FULLNAME As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(I)

                ' The code fills both the hidden first column and the visible code column;
                ' ListView1Action and the duplicate check in cmdDiagAdd_Click both rely on the
                ' item text being the code.
                If (dr("PROCEDCODE") <> "") Then
                    lvi = ListView1.Items.Add(dr("PROCEDCODE"))
                Else
                    lvi = ListView1.Items.Add("")
                End If

                If (dr("CHARGEITEM") <> "") Then
                    lvi.SubItems.Add(dr("CHARGEITEM"))
                Else
                    lvi.SubItems.Add("")
                End If

                If (dr("PROCEDCODE") <> "") Then
                    lvi.SubItems.Add(dr("PROCEDCODE"))
                Else
                    lvi.SubItems.Add("")
                End If

                If (dr("ICD9CM") <> "") Then
                    lvi.SubItems.Add(dr("ICD9CM"))
                Else
                    lvi.SubItems.Add("")
                End If

                If (dr("CSMBS") <> "") Then
                    lvi.SubItems.Add(dr("CSMBS"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' vICD9TH = "1" shows the Thai description, any other value the English one,
                ' matching the popup column widths.
                If (vICD9TH = "1") Then
                    If (dr("DESC_THA") <> "") Then
                        lvi.SubItems.Add(dr("DESC_THA"))
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    If (dr("DESC_ENG") <> "") Then
                        lvi.SubItems.Add(dr("DESC_ENG"))
                    Else
                        lvi.SubItems.Add("")
                    End If
                End If

                ' Price and cost are reformatted to two decimals with a thousands separator, e.g.
                ' 1500 becomes 1,500.00; an empty value shows 0.00.
                If (dr("SERVICEPRICE") <> "") Then
                    lvi.SubItems.Add(CDbl(dr("SERVICEPRICE")).ToString("#,##0.00"))
                Else
                    lvi.SubItems.Add("0.00")
                End If

                If (dr("SERVICECOST") <> "") Then
                    lvi.SubItems.Add(CDbl(dr("SERVICECOST")).ToString("#,##0.00"))
                Else
                    lvi.SubItems.Add("0.00")
                End If

                ' Reset for every row so one row's title cannot carry into the next; a title is
                ' only looked up when PRENAME is not null, then joined to first and last name.
                v_FULLNAME = ""
                If (Not IsDBNull(dr("PRENAME"))) Then
                    v_FULLNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                lvi.SubItems.Add(v_FULLNAME & dr("FNAME") & " " & dr("LNAME"))

                ' D_UPDATE is read as a 14-character yyyyMMddHHmmss string whose year gets 543
                ' added before parsing. For example 20240115093000 becomes 25670115093000, is
                ' parsed with the current culture's calendar, and is shown in the "d MMM yyyy
                ' HH:mm:ss" pattern.
                lvi.SubItems.Add(Date.ParseExact(CStr(CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543) & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))

                lvi.SubItems.Add(dr("STATUS"))

                ' Colours are applied in order and later ones overwrite earlier ones: even rows
                ' get mint, a raw price or cost of exactly "0.00" gives orange, and STATUS "0"
                ' gives pink, so a cancelled zero-priced row ends up pink.
                If (lvi.Index Mod 2) = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                If (dr("SERVICEPRICE") = "0.00" Or dr("SERVICECOST") = "0.00") Then
                    lvi.BackColor = Color.Orange
                End If

                If (dr("STATUS") = "0") Then
                    lvi.BackColor = Color.LightPink
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard flow for the code box: Escape closes the popup, Down moves into it, Enter either
    ''' jumps to the description search or accepts the typed code.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyDown
        Try
            If (e.KeyCode = Keys.Escape) Then
                ListView5.Visible = False
            End If

            If (e.KeyCode = Keys.Down) Then
                ListView5.Focus()
                ' Selecting item 0 fails when the popup is empty; the empty Catch below swallows
                ' that.
                ListView5.Items(0).Selected = True
            End If

            If (e.KeyCode = Keys.Enter) Then
                ' An empty code means the user wants to search by description, so focus moves to
                ' txtProcedDesc whose Enter handler runs that search.
                If (txtPROCEDCODE.Text = "") Then
                    txtProcedDesc.Select()
                Else
                    ListView5.Visible = False
                    txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)
                    Dim ds As DataSet
                    ' The code is accepted even when it is not a valid active l_icd9 code; in that
                    ' case the picPx picture is shown with a detail tooltip as a warning, and
                    ' entry still moves on to the price.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd9", " WHERE VALIDCODE = 'T' AND CODE = '" & SqlText(txtPROCEDCODE.Text) & "' AND STATUS = '1' ORDER BY CODE")
                    If (ds.Tables(0).Rows.Count > 0) Then
                        picPx.Visible = False
                    Else
                        picPx.Visible = True
                        ToolTip1.SetToolTip(picPx, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                    End If
                    ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                    ToolTip1.SetToolTip(txtPROCEDCODE, ClsBusiness.Lc_Business.SELECT_NAME_ICD9_DETAIL(txtPROCEDCODE.Text, vICD9TH))
                    txtSERVICEPRICE.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the popup on every key release once the box holds at least two characters, listing
    ''' valid active codes that start with the typed text; with zero or one character the popup
    ''' keeps its previous state.
    ''' </summary>
    Private Sub txtPROCEDCODE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROCEDCODE.KeyUp
        Try
            If (txtPROCEDCODE.Text.Length > 1) Then
                ListView5.Visible = True
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", "l_icd9", " WHERE VALIDCODE = 'T' AND CODE LIKE '" & SqlText(txtPROCEDCODE.Text) & "%' AND STATUS = '1' ORDER BY CODE")
                If (ds.Tables(0).Rows.Count > 0) Then
                    DisplayDataPx(ds)
                Else
                    ListView5.Items.Clear()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the ListView5 popup from a result set, using "-" for any null field so every column is
    ''' present.
    ''' </summary>
    Private Sub DisplayDataPx(ByVal ds As DataSet)
        Dim row_items() As String = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            Dim dr As DataRow
            Dim lvi As ListViewItem
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(I)

                If (Not IsDBNull(dr("CODE"))) Then
                    lvi = ListView5.Items.Add(dr("CODE"))
                Else
                    lvi = ListView5.Items.Add("-")
                End If

                If (Not IsDBNull(dr("VALIDCODE"))) Then
                    lvi.SubItems.Add(dr("VALIDCODE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If (Not IsDBNull(dr("DESC_THA"))) Then
                    lvi.SubItems.Add(dr("DESC_THA"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If (Not IsDBNull(dr("DESC_ENG"))) Then
                    lvi.SubItems.Add(dr("DESC_ENG"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If (lvi.Index Mod 2) = 0 Then
                    lvi.BackColor = Color.Ivory
                End If

                If (dr("STATUS") = "0") Then
                    lvi.BackColor = Color.LightPink
                End If
            Next
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On error the method exits here, so the wait cursor reset at the end is skipped.
            Exit Sub
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the popup selection into the code box and looks up its description for the text and
    ''' tooltip. With several items selected, the last one in SelectedItems wins.
    ''' </summary>
    Private Sub ListView5Action()
        For I As Integer = 0 To ListView5.SelectedItems.Count - 1
            Dim Ix As ListViewItem = ListView5.SelectedItems(I)
            tmpPROCEDCODE = Ix.SubItems(0).Text
        Next
        txtPROCEDCODE.Text = tmpPROCEDCODE
        txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)
        ToolTip1.SetToolTip(txtProcedDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH))
    End Sub
    ''' <summary>
    ''' A click accepts the selection and closes the popup, leaving focus where it was.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        Call ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' Fires on every selection change, including arrow-key moves, so the code box follows the
    ''' highlighted popup row before the user confirms.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        Call ListView5Action()
    End Sub

    ''' <summary>
    ''' Enter accepts the highlighted code, closes the popup and moves on to the price box.
    ''' </summary>
    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                Call ListView5Action()

                ListView5.Visible = False
                txtSERVICEPRICE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter runs a description search only while the code box is empty and the description is not
    ''' blank, matching the text anywhere in either language; otherwise Enter just moves on to the
    ''' price box.
    ''' </summary>
    Private Sub txtProcedDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcedDesc.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                If (txtPROCEDCODE.Text = "") And Trim(txtProcedDesc.Text) <> "" Then
                    ListView5.Visible = True
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,STATUS", _
                                                                       "l_icd9", _
                                                                       " WHERE VALIDCODE = 'T' AND (DESC_ENG LIKE '%" & SqlText(txtProcedDesc.Text) & "%' OR DESC_THA LIKE '%" & SqlText(txtProcedDesc.Text) & "%' ) AND STATUS = '1'  ORDER BY CODE")
                    If (ds.Tables(0).Rows.Count > 0) Then
                        DisplayDataPx(ds)
                    Else
                        ListView5.Items.Clear()
                    End If
                Else
                    txtSERVICEPRICE.Select()
                End If
            End If

            ' Down moves focus into the popup but, unlike the code box, does not select an item.
            If (e.KeyCode = Keys.Down) Then
                ListView5.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter normalises the price to two decimals, e.g. "7.5" becomes "7.50", then moves to the
    ''' cost box; text that CDbl cannot convert shows an error and keeps focus with the text
    ''' selected.
    ''' </summary>
    Private Sub txtSERVICEPRICE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSERVICEPRICE.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                Try
                    txtSERVICEPRICE.Text = CDbl(txtSERVICEPRICE.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSERVICEPRICE.SelectAll()
                    Return
                End Try
                txtSERVICECOST.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same normalisation when focus leaves by mouse or Tab, so the box holds a two-decimal number
    ''' by the time it is saved.
    ''' </summary>
    Private Sub txtSERVICEPRICE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSERVICEPRICE.Leave
        Try
            txtSERVICEPRICE.Text = CDbl(txtSERVICEPRICE.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSERVICEPRICE.SelectAll()
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Same as the price box, but Enter moves on to the charge category box.
    ''' </summary>
    Private Sub txtSERVICECOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSERVICECOST.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                Try
                    txtSERVICECOST.Text = CDbl(txtSERVICECOST.Text).ToString("#0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSERVICECOST.SelectAll()
                    Return
                End Try
                txtCHARGEITEM.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the cost box normalises it the same way as the price box.
    ''' </summary>
    Private Sub txtSERVICECOST_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSERVICECOST.Leave
        Try
            txtSERVICECOST.Text = CDbl(txtSERVICECOST.Text).ToString("#0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSERVICECOST.SelectAll()
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new price row: requires a code and a charge category, rejects a code already listed,
    ''' then inserts and resets the form.
    ''' </summary>
    Private Sub cmdDiagAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagAdd.Click
        If (txtPROCEDCODE.Text = "") Then
            MessageBox.Show("กรุณากำหนดรหัสหัตถการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROCEDCODE.Select()
            Return
        ElseIf (txtCHARGEITEM.Text.Replace("_", "") = "") Then
            MessageBox.Show("กรุณากำหนดหมวดค่าบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROCEDCODE.Select()
            Return
        End If

        ' The duplicate test only looks at the rows currently in ListView1, which depend on the
        ' active option button and search text.
        For I As Integer = 0 To ListView1.Items.Count - 1
            If (ListView1.Items(I).Text = txtPROCEDCODE.Text) Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกหัตถการนี้ไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROCEDCODE.SelectAll()
                Return
            End If
        Next

        ' DENTAL is "Y" only for category 13 and "N" for every other category; cmdSave_Click
        ' applies the same rule.
        Dim DENTAL As String = ""
        If (txtCHARGEITEM.Text = "13") Then
            DENTAL = "Y"
        Else
            DENTAL = "N"
        End If

        Dim date_serv As String, vClaim As String = ""
        If (ChkClaim.Checked = True) Then
            vClaim = "1"
        Else
            vClaim = "0"
        End If
        ' Inverse of the display conversion in DisplayData: 543 is subtracted from the first four
        ' characters of the server time text and the next ten characters are appended. For example
        ' 25670115093000 is stored as 20240115093000.
        date_serv = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' New rows always get CHARGELIST 000000, STATUS 1 and the current vUSERID, and CLAIM is 1
        ' or 0 from the checkbox; text values go through SqlText.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_procedprice (CHARGEITEM,CHARGELIST,PROCEDCODE,SERVICEPRICE,SERVICECOST,DENTAL,USER_REC,D_UPDATE,STATUS,CLAIM,CSMBS,ICD9CM)", _
                                        "'" & txtCHARGEITEM.Text & "','000000','" & SqlText(txtPROCEDCODE.Text) & "','" & SqlText(txtSERVICEPRICE.Text) & "','" & SqlText(txtSERVICECOST.Text) & "','" & _
                                        DENTAL & "','" & vUSERID & "','" & date_serv & "','1','" & vClaim & "','" & SqlText(txtCSMBS.Text) & "','" & SqlText(txtICD9CM.Text) & "'")

        ' The grid reload comes before ClearData, so the new row is visible when the form returns
        ' to add mode.
        ShowData()
        ClearData()
    End Sub

    ''' <summary>
    ''' Loads the selected grid row into the edit boxes by the fixed SubItems indices from the Load
    ''' handler, then switches to edit mode.
    ''' </summary>
    Private Sub ListView1Action()
        Dim vstore_status As String = ""
        For I As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(I)
                txtPROCEDCODE.Text = .SubItems(0).Text
                txtSERVICEPRICE.Text = .SubItems(6).Text
                txtSERVICECOST.Text = .SubItems(7).Text
                txtCHARGEITEM.Text = .SubItems(1).Text
                vstore_status = .SubItems(10).Text

                txtCSMBS.Text = .SubItems(4).Text
                txtICD9CM.Text = .SubItems(3).Text
                txtICD9CMdesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtICD9CM.Text, vICD9TH)
            End With
        Next
        ' Records the index of the last grid row whose code equals the loaded code.
        For I As Integer = 0 To ListView1.Items.Count - 1
            If (ListView1.Items(I).Text = txtPROCEDCODE.Text) Then
                TextBox1.Text = I.ToString
                tmpSelectItem = I
            End If
        Next

        txtProcedDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtPROCEDCODE.Text, vICD9TH)

        ' The combo is only synced when the category box has real content, since assigning an
        ' empty value would not match any combo entry.
        If (txtCHARGEITEM.Text.Replace("_", "") <> "") Then
            cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
        End If

        ' Hidden column 10 holds STATUS; "0" is shown as the cancel checkbox being ticked.
        If (vstore_status = "0") Then
            chkCancle.Checked = True
        Else
            chkCancle.Checked = False
        End If
        ' Edit mode: the code is the key for save and delete, so its box is locked and add is
        ' disabled until ClearData.
        cmdDiagAdd.Enabled = False
        cmdSave.Enabled = True
        cmdDel.Enabled = True
        txtPROCEDCODE.Enabled = False
    End Sub

    ''' <summary>
    ''' Saves the loaded row, keyed by the locked code, after checking the category with
    ''' CheckCHARGEITEM.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If (txtCHARGEITEM.Text.Replace("_", "") = "") Then
            MessageBox.Show("กรุณากำหนดหมวดค่าบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHARGEITEM.Select()
            Return
        ElseIf (CheckCHARGEITEM(txtCHARGEITEM.Text) = False) Then
            MessageBox.Show("กรุณากำหนดหมวดค่าบริการให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROCEDCODE.Select()
            Return
        End If

        Dim vstatus As String = ""
        ' A ticked cancel box stores STATUS "0", otherwise "1"; DisplayData colours status "0"
        ' rows pink.
        If (chkCancle.Checked = True) Then
            vstatus = "0"
        Else
            vstatus = "1"
        End If
        Dim DENTAL As String = ""
        If (txtCHARGEITEM.Text = "13") Then
            DENTAL = "Y"
        Else
            DENTAL = "N"
        End If

        Dim vClaim As String = ""
        If (ChkClaim.Checked = True) Then
            vClaim = "1"
        Else
            vClaim = "0"
        End If
        ' Same year conversion as in cmdDiagAdd_Click.
        Dim date_serv As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Every editable column plus USER_REC and D_UPDATE is rewritten, so the grid shows whoever
        ' saved last and when.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_procedprice", _
                                        "SERVICEPRICE = '" & _
                                        SqlText(txtSERVICEPRICE.Text) & "'," & _
                                        "SERVICECOST = '" & _
                                        SqlText(txtSERVICECOST.Text) & "'," & _
                                        "CHARGEITEM = '" & _
                                        txtCHARGEITEM.Text & "'," & _
                                        "USER_REC = '" & _
                                        vUSERID & "'," & _
                                        "D_UPDATE = '" & _
                                        date_serv & "'," & _
                                        "STATUS = '" & _
                                        vstatus & "'," & _
                                        "DENTAL = '" & _
                                        DENTAL & "'," & _
                                        "CLAIM = '" & _
                                        vClaim & "'," & _
                                        "CSMBS = '" & _
                                        SqlText(txtCSMBS.Text) & "'," & _
                                        "ICD9CM = '" & _
                                        SqlText(txtICD9CM.Text) & "'", "PROCEDCODE = '" & _
                                        SqlText(txtPROCEDCODE.Text) & "'")
        ' The category change is also copied to m_procedure_opd rows with the same code before the
        ' form is reset.
        Call UPDATE_CHARGEITEM()
        ClearData()
        ShowData()
    End Sub

    ''' <summary>
    ''' Sets CHARGEITEM on every m_procedure_opd row with the current code to the category in the
    ''' box; it must run before ClearData empties those boxes.
    ''' </summary>
    Private Sub UPDATE_CHARGEITEM()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_procedure_opd", _
                                        "CHARGEITEM = '" & _
                                        txtCHARGEITEM.Text & "'", "PROCEDCODE = '" & _
                                        SqlText(txtPROCEDCODE.Text) & "'")
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Returns the form to add mode with empty boxes and zero price and cost; the code box is
    ''' enabled before it is focused.
    ''' </summary>
    Private Sub ClearData()
        txtPROCEDCODE.Text = ""
        txtProcedDesc.Text = ""
        txtSERVICEPRICE.Text = "0.00"
        txtSERVICECOST.Text = "0.00"
        cmdDiagAdd.Enabled = True
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        txtPROCEDCODE.Enabled = True
        txtPROCEDCODE.Select()
        chkCancle.Checked = False
        txtCHARGEITEM.Text = ""
        txtPROCEDCODE.Enabled = True
        ChkClaim.Checked = False
        txtCSMBS.Text = ""
        txtICD9CM.Text = ""
        txtICD9CMdesc.Text = ""
    End Sub

    ''' <summary>
    ''' Deletes every l_procedprice row with the current code after OK; the form is cleared and
    ''' reloaded whichever button was pressed.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If (MessageBox.Show("ต้องการลบข้อมูลนี้ใช่หรือไม่?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK) Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("l_procedprice", " WHERE PROCEDCODE = '" & SqlText(txtPROCEDCODE.Text) & "'")
        End If
        ClearData()
        ShowData()
    End Sub

    ''' <summary>
    ''' Click and selection change both load the row, so keyboard navigation in the grid also fills
    ''' the edit boxes.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub


    ''' <summary>
    ''' Picking a combo entry writes its code into the category box, which is the value actually
    ''' saved.
    ''' </summary>
    Private Sub cboCHARGEITEm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHARGEITEM.SelectionChangeCommitted
        txtCHARGEITEM.Text = cboCHARGEITEM.SelectedValue
    End Sub

    ''' <summary>
    ''' Enter checks the typed category: a valid one selects the matching combo entry and turns the
    ''' box light yellow, an invalid one turns it pink; focus moves to the add button in both cases.
    ''' </summary>
    Private Sub txtCHARGEITEm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHARGEITEM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If CheckCHARGEITEM(txtCHARGEITEM.Text) = True Then
                    cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
                    txtCHARGEITEM.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
                Else
                    txtCHARGEITEM.BackColor = Color.LightPink
                End If
                cmdDiagAdd.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same check and colouring when focus leaves the category box.
    ''' </summary>
    Private Sub txtCHARGEITEm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHARGEITEM.Leave
        If CheckCHARGEITEM(txtCHARGEITEM.Text) = True Then
            cboCHARGEITEM.SelectedValue = txtCHARGEITEM.Text
            txtCHARGEITEM.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Else
            txtCHARGEITEM.BackColor = Color.LightPink
        End If
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, seeds l_procedprice with codes it does not yet have, from three
    ''' sources in turn.
    ''' </summary>
    Private Sub cmdProced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProced.Click
        If (MessageBox.Show("ยืนยันการสร้างตารางหัตถการ?" & vbNewLine & "กด Yes หากต้องการสร้าง กด No หากไม่ต้องการสร้าง ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No) Then Return
        Dim i As Integer
        Dim ds As DataSet
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Takes one row per code from m_procedure_opd with STATUS_AF 1, keeping its service price
        ' (null becomes 0.00); each is inserted with category 11, cost 0.00 and status 1.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE, IFNULL(SERVICEPRICE,0.00) AS SERVICEPRICE", "m_procedure_opd", " WHERE IFNULL(PROCEDCODE,'') <> '' AND PROCEDCODE NOT IN(SELECT PROCEDCODE FROM l_procedprice) AND STATUS_AF = '1' GROUP BY PROCEDCODE ")
        If (ds.Tables(0).Rows.Count > 0) Then
            Dim date_serv As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim vproc As String = ds.Tables(0).Rows(i).Item("PROCEDCODE").ToString
                Dim vserc As String = ds.Tables(0).Rows(i).Item("SERVICEPRICE")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_procedprice (CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,USER_REC,D_UPDATE,STATUS)", _
                "'" & "11" & "','" & vproc & "', '" & vserc & "','0.00','" & vUSERID & "','" & date_serv & "','1'")
            Next
        End If

        ' The NOT IN subquery runs after the previous step's inserts, so codes already added from
        ' m_procedure_opd are skipped here.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE, IFNULL(SERVICEPRICE,0.00) AS SERVICEPRICE", "m_procedure_ipd", " WHERE IFNULL(PROCEDCODE,'') <> '' AND PROCEDCODE NOT IN(SELECT PROCEDCODE FROM l_procedprice) AND STATUS_AF = '1' GROUP BY PROCEDCODE ")
        If (ds.Tables(0).Rows.Count > 0) Then
            Dim date_serv As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim vproc As String = ds.Tables(0).Rows(i).Item("PROCEDCODE").ToString
                Dim vserc As String = ds.Tables(0).Rows(i).Item("SERVICEPRICE")

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_procedprice (CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,USER_REC,D_UPDATE,STATUS)", _
                "'" & "11" & "','" & vproc & "', '" & vserc & "','0.00','" & vUSERID & "','" & date_serv & "','1'")
            Next
        End If

        ' Also adds seven-character l_icd9 codes whose 4th and 5th characters are in the listed
        ' set and whose 10TM flag is 'y', with price and cost 0.00; codes added by the two steps
        ' above are skipped.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd9", " WHERE LENGTH(CODE) = 7 AND SUBSTR(CODE,4,2) IN('80','11','22','39') AND 10TM = 'y' AND CODE NOT IN(SELECT PROCEDCODE FROM l_procedprice)  ")
        If (ds.Tables(0).Rows.Count > 0) Then
            Dim date_serv As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim vproc As String = ds.Tables(0).Rows(i).Item("CODE").ToString
                Dim vserc As String = "0.00"

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_procedprice (CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,USER_REC,D_UPDATE,STATUS)", _
                "'" & "11" & "','" & vproc & "', '" & vserc & "','0.00','" & vUSERID & "','" & date_serv & "','1'")
            Next
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ShowData()
    End Sub

    ''' <summary>
    ''' Every filter option reloads the grid at once; ShowData reads which option is checked.
    ''' </summary>
    Private Sub optAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.Click
        ShowData()
    End Sub

    Private Sub opt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt1.Click
        ShowData()
    End Sub

    Private Sub opt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt2.Click
        ShowData()
    End Sub

    Private Sub opt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt3.Click
        ShowData()
    End Sub

    Private Sub opt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt4.Click
        ShowData()
    End Sub

    Private Sub opt5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt5.Click
        ShowData()
    End Sub

    Private Sub opt6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt6.Click
        ShowData()
    End Sub

    Private Sub opt7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt7.Click
        ShowData()
    End Sub

#Region "ImportExportData"
    ''' <summary>
    ''' Exports the active rows (STATUS 1) of l_procedprice to PROCED.txt in the chosen folder; no
    ''' file is written when there are no active rows.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        FolderBrowserDialog1.ShowDialog()
        TextBox2.Text = FolderBrowserDialog1.SelectedPath
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_procedprice ", " WHERE STATUS = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Exp_DataANSI(TextBox2.Text & "\PROCED.txt", ds)
        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("ส่งออกเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Writes one line per row with fields in table column order separated by "|", using the system
    ''' default ANSI encoding and overwriting any existing file. For a row with values A1, 100.00
    ''' and 1 the line is "A1|100.00|1".
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal dsx As DataSet)
        Dim x As String = ""
        Dim str As New System.IO.StreamWriter(Path, False, System.Text.Encoding.Default)
        Dim dt As New DataTable
        Try
            dt = dsx.Tables(0)

            For Each dr As DataRow In dt.Rows
                For Each field As Object In dr.ItemArray
                    ' The separator is written before each field except the first: x is empty at
                    ' the start of each row and becomes "|" after the first field.
                    str.Write(x)
                    x = "|"
                    str.Write(field)
                Next
                x = ""
                str.WriteLine()
            Next
        Catch ex As Exception
            Console.Write("ERROR: " & ex.Message)
        Finally

        End Try
        str.Close()
        str.Dispose()
        dt.Dispose()
    End Sub

    ''' <summary>
    ''' Imports a file chosen by the user; only a file named exactly PROCED.txt is accepted,
    ''' matching the name written by the export.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim filex As String = ""

        Dim strFile As String
        Dim files As System.IO.FileInfo
        Dim fdlg As OpenFileDialog = New OpenFileDialog()
        ' Filter index 0 falls back to the first filter, which shows all files despite its label.
        fdlg.Filter = "text files (*.txt)|*.*|text files (*.txt)|*.txt"
        fdlg.FilterIndex = 0
        fdlg.RestoreDirectory = True

        If fdlg.ShowDialog() = DialogResult.OK Then
            strFile = fdlg.FileName
            files = New System.IO.FileInfo(strFile)
            txtFilename.Text = files.Name
            filex = fdlg.FileName
        End If

        If (txtFilename.Text <> "") Then
            If (txtFilename.Text <> "PROCED.txt") Then
                MessageBox.Show("เลือกไฟล์นำเข้าไม่ถูกต้อง กรุณาตรวจสอบไฟล์ที่นำเข้า!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Importing replaces the whole table, so the user has to confirm first.
            If (MessageBox.Show("คุณต้องการนำเข้าข้อมูลใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No) Then Return

            Cursor.Current = Cursors.WaitCursor
            Call ImPortData(filex, txtFilename.Text)
            ShowData()
            Cursor.Current = Cursors.Default
        End If
        MessageBox.Show("นำเข้าเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Empties l_procedprice and reloads it from the file through load_table4.
    ''' </summary>
    Private Sub ImPortData(ByVal Path As String, ByVal File As String)
        Dim vLabtableName As String = ""
        vLabtableName = "l_procedprice"
        ' The truncate runs before and outside the Try, so the table is already empty if the load
        ' then fails.
        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(vLabtableName)
        Try
            Call ClsBusinessEntity.Lc_BusinessEntity.load_table4(Path, vLabtableName, "")
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens the ICD9 search dialog and reads the shared dProcedCode it leaves behind, clearing it
    ''' so the next open does not reuse an old pick.
    ''' </summary>
    Private Sub cmdICD9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdICD9.Click
        Dim frm As New frmICD9Search
        frm.ShowDialog()
        If (dProcedCode <> "") Then
            txtICD9CM.Text = dProcedCode
            txtICD9CMdesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtICD9CM.Text, vICD9TH)
            dProcedCode = ""
        End If
    End Sub

    ''' <summary>
    ''' Enter and leaving the box both refresh the ICD9CM description from the typed code.
    ''' </summary>
    Private Sub txtICD9CM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtICD9CM.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            txtICD9CMdesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtICD9CM.Text, vICD9TH)
        End If
    End Sub

    Private Sub txtICD9CM_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtICD9CM.Leave
        txtICD9CMdesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD9(txtICD9CM.Text, vICD9TH)
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' Enter in the search box runs the same reload as the search button.
    ''' </summary>
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                cmdSearch_Click(cmdSearch, New System.EventArgs)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the second search dialog and copies the shared pROWID it returns into the CSMBS box,
    ''' clearing it afterwards in the same way as dProcedCode.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As New frmSearchNhso7
        frm.ShowDialog()
        If (pROWID <> "") Then
            txtCSMBS.Text = pROWID
            pROWID = ""
        End If
    End Sub

End Class
