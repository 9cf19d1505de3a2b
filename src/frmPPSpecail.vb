' Shows and records entries in the m_specialpp table for the person in pPID, one entry per visit
' identified by sSEQ. On load the form lists every existing entry for that person and fills the
' provider list from active m_provider rows. When sSEQ is set, it loads the matching entry for
' editing or prepares a new one. The code box drives a type-ahead list (ListView5) filled from
' active l_ppspecial rows; choosing an item copies its code back and shows its name. Saving
' inserts or updates one row, depending on tmpUPDATE and tmpRowID, then refreshes the list.
Imports System.Globalization
Public Class frmPPSpecail
    Dim tmpDateServ As String = ""
    ''' <summary>
    ''' ROWID of the entry being edited. It is set when an existing entry is loaded or right after
    ''' an insert, and it is the key for updates.
    ''' </summary>
    Dim tmpRowID As String = ""
    ''' <summary>
    ''' False means the next save inserts a new row; True means it updates the row in tmpRowID. It
    ''' becomes True after an insert, so a second click on Save updates instead of inserting again.
    ''' </summary>
    Dim tmpUPDATE As Boolean = False
    ''' <summary>
    ''' Code of the last selected lookup item. It keeps its old value when nothing is selected, so
    ''' ListView5Action then writes the previous code back.
    ''' </summary>
    Dim tmpCode As String = ""

    Private Sub frmPPSpecail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                ' Escape closes the lookup list from the form level, as well as from the code
                ' box's own handler.
                If ListView5.Visible = True Then ListView5.Visible = False
        End Select
    End Sub

    Private Sub frmPPSpecail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ListView5.Visible = False
        With ListView1
            ' ROWID and DATE_SERV get zero width, so they travel with each item without being
            ' shown. DisplayData adds subitems in this same column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        Call Showdata()

        ' Falls back to vPROVIDER_ID when no provider was passed in, so the combo and the text box
        ' start with a value.
        If sPROVIDER = "" Then sPROVIDER = vPROVIDER_ID
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' ValueMember is the raw PROVIDER code, so setting SelectedValue to a code selects
                ' the matching display line.
                .SelectedValue = sPROVIDER
            End With
        End If
        txtPROVIDER.Text = sPROVIDER

        If sSEQ <> "" Then
            ' An existing entry for this person and visit puts the form in edit mode; otherwise a
            ' new entry is prepared from sDATE_SERV.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_specialpp", " WHERE PID = '" & pPID & "' AND SEQ = '" & sSEQ & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                ' DATE_SERV is stored as yyyyMMdd, and the first four characters plus 543 give the
                ' displayed year. For example, 20240115 becomes 25670115, is parsed with the
                ' current culture and is shown as 15/01/2567.
                txtDATE_SERV.Text = Date.ParseExact(ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                tmpRowID = ds.Tables(0).Rows(0).Item("ROWID")
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("PPSPECIAL")) Then
                    txtSPECIALPP.Text = ds.Tables(0).Rows(0).Item("PPSPECIAL")
                    lblSPECIALPP.Text = ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(txtSPECIALPP.Text)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) Then
                    txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                End If
                tmpUPDATE = True
            Else
                ' Applies the same year shift, but to the visit date passed in instead of a stored
                ' row.
                txtDATE_SERV.Text = Date.ParseExact(CDbl(sDATE_SERV.ToString.Substring(0, 4)) + 543 & sDATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                tmpUPDATE = False
                cmdSave.Enabled = True
            End If
        Else
            ' With no visit sequence there is no visit to attach an entry to, so saving is
            ' disabled.
            cmdSave.Enabled = False
        End If

        txtSPECIALPP.Select()
    End Sub

    Private Sub Showdata()
        Dim ds As DataSet
        ' Reads every entry for the person, newest date first. An empty result clears the list
        ' instead of calling DisplayData.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp ", " WHERE PID = '" & pPID & "' ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 with one item per row of the first table, looking up the code and
    ''' provider names row by row. Any exception is shown in a message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SubItemStr As String() = Nothing
        Dim LvItem As ListViewItem
        Dim SqlStr As String = ""
        Dim i As Integer
        Dim row As DataRow
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                ' The item text is the ROWID, and the subitems follow the column order set on
                ' load: raw date, formatted date, place, code, description, provider.
                LvItem = ListView1.Items.Add(row("ROWID"))
                If Not IsDBNull(row("DATE_SERV")) Then
                    LvItem.SubItems.Add(row("DATE_SERV"))
                    ' Shifts the year by 543 as in the load handler and uses a short month name,
                    ' for example 20240115 is shown as 15 Jan 2567 under an English culture.
                    LvItem.SubItems.Add(Date.ParseExact(row("DATE_SERV").ToString.Substring(0, 4) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDateServ = Date.ParseExact(row("DATE_SERV").ToString.Substring(0, 4) + 543 & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    LvItem.SubItems.Add("")
                    LvItem.SubItems.Add("")
                End If
                If Not IsDBNull(row("SERVPLACE")) Then
                    ' SERVPLACE values 1 and 2 get the two place labels. Any other value gives an
                    ' empty cell, and a null gives the not-recorded label.
                    If row("SERVPLACE") = "1" Then
                        LvItem.SubItems.Add("ในหน่่วย")
                    ElseIf row("SERVPLACE") = "2" Then
                        LvItem.SubItems.Add("นอกหน่วย")
                    Else
                        LvItem.SubItems.Add("")
                    End If
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(row("PPSPECIAL")) Then
                    LvItem.SubItems.Add(row("PPSPECIAL"))
                    LvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(row("PPSPECIAL")))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(row("PROVIDER")) Then
                    LvItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER")))
                Else
                    LvItem.SubItems.Add("ไม่บันทึก")
                End If
                ' Even-indexed rows get a light band. The STATUS_AF check runs after it, so rows
                ' with STATUS_AF 0 are orange whatever their index.
                If LvItem.Index Mod 2 = 0 Then
                    LvItem.BackColor = Color.MintCream
                End If
                If row("STATUS_AF") = 0 Then
                    LvItem.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSPECIALPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSPECIALPP.KeyDown
        Dim ds As DataSet
        Try
            ' Down moves focus into the list and selects its first item, so the arrow keys can
            ' then move through it. On an empty list the index error is caught and ignored.
            If e.KeyCode = Keys.Escape Then ListView5.Visible = False
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            End If
            ' Enter hides the list, shows the name for the typed code and reloads the list
            ' contents without showing the list.
            If e.KeyCode = Keys.Enter Then
                ListView5.Visible = False
                lblSPECIALPP.Text = ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(txtSPECIALPP.Text)
                ' Spaces are removed and quotes escaped before matching. A row matches when its
                ' code starts with the text or its description contains it, active rows only,
                ' ordered by code. For example, "A 1" searches as "A1".
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS", "l_ppspecial", " WHERE (PPSPECIAL_CODE LIKE '" & SqlText(Trim(txtSPECIALPP.Text.Replace(" ", ""))) & "%' OR PPSPECIAL_DESC LIKE '%" & SqlText(Trim(txtSPECIALPP.Text.Replace(" ", ""))) & "%')  AND STATUS = '1' ORDER BY PPSPECIAL_CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    Call DisplayData2(ds)
                Else
                    ListView5.Items.Clear()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSPECIALPP_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSPECIALPP.KeyUp
        Dim ds As DataSet
        Try
            ' Every other key reruns the search on release, so the list follows each keystroke,
            ' while Enter and Escape are left to KeyDown. An empty box leaves the list unchanged.
            If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Escape Then
                If txtSPECIALPP.Text.Length > 0 Then
                    ListView5.Visible = True
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC,STATUS", "l_ppspecial", " WHERE (PPSPECIAL_CODE LIKE '" & SqlText(Trim(txtSPECIALPP.Text.Replace(" ", ""))) & "%' OR PPSPECIAL_DESC LIKE '%" & SqlText(Trim(txtSPECIALPP.Text.Replace(" ", ""))) & "%')  AND STATUS = '1' ORDER BY PPSPECIAL_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        Call DisplayData2(ds)
                    Else
                        ListView5.Items.Clear()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills ListView5 with code and description, using "-" for nulls and pink for rows whose
    ''' STATUS is "0". The cursor is reset to the default at the end.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim SubItemStr As String() = Nothing
        Dim LvItem As ListViewItem
        Dim i As Integer
        Dim row As DataRow
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                If Not IsDBNull(row("PPSPECIAL_CODE")) Then
                    LvItem = ListView5.Items.Add(row("PPSPECIAL_CODE"))
                Else
                    LvItem = ListView5.Items.Add("-")
                End If
                If Not IsDBNull(row("PPSPECIAL_DESC")) Then
                    LvItem.SubItems.Add(row("PPSPECIAL_DESC"))
                Else
                    LvItem.SubItems.Add("-")
                End If
                If row("STATUS") = "0" Then
                    LvItem.BackColor = Color.LightPink
                End If
            Next
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected item's code into the code box and shows its name. With several items
    ''' selected the last one wins; with none, tmpCode keeps its previous value.
    ''' </summary>
    Private Sub ListView5Action()
        Dim i As Integer
        Dim selItem As ListViewItem
        For i = 0 To ListView5.SelectedItems.Count - 1
            selItem = ListView5.SelectedItems(i)
            tmpCode = selItem.SubItems(0).Text
        Next
        txtSPECIALPP.Text = tmpCode
        lblSPECIALPP.Text = ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(txtSPECIALPP.Text)
    End Sub

    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        Call ListView5Action()
        ListView5.Visible = False
    End Sub

    ''' <summary>
    ''' This event also fires on deselection and when the arrow keys move the selection, so the code
    ''' box follows the highlighted item while the list stays open.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        Call ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            ' Enter confirms the highlighted code and closes the list, just as a click does.
            If e.KeyCode = Keys.Enter Then
                Call ListView5Action()
                ListView5.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SaveData()
        Dim txtPPSPECIAL As String
        Dim pProvider As String
        Dim dbDate As String
        Dim statusaf As String
        ' Underscores are stripped before the empty check and before saving, so a box holding only
        ' underscores counts as empty.
        If txtSPECIALPP.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดรายการการรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            txtPPSPECIAL = SqlText(txtSPECIALPP.Text.Replace("_", ""))
            pProvider = SqlText(txtPROVIDER.Text)
            ' Reads the first four characters of the server time as a year and lowers it by 543,
            ' the inverse of the display shift. It then appends the next ten characters to form
            ' the D_UPDATE stamp.
            dbDate = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' Every save, whether insert or update, sets STATUS_AF to 2.
            statusaf = "2"
            If tmpUPDATE = False Then
                Dim ds As DataSet
                ' Refuses a second entry with the same person, visit date and code.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_specialpp", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & sDATE_SERV & "' AND PPSPECIAL = '" & txtPPSPECIAL & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                Try
                    ' SEQ, DATE_SERV and SERVPLACE come from the values passed into the form, and
                    ' vHcode fills both HOSPCODE and PPSPLACE.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & sDATE_SERV & "','" & sSERVPLACE & "','" & txtPPSPECIAL & "','" & vHcode & "','" & pProvider & "','" & dbDate & "','" & vUSERID & "','" & statusaf & "'")
                    ' Takes the highest ROWID for this person and visit as the new row, so the
                    ' next save updates it.
                    tmpRowID = ClsDataAccess.Query(ClsDataAccess.Conn(), "SELECT MAX(ROWID) FROM m_specialpp WHERE PID = @p0 AND SEQ = @p1", pPID, sSEQ).Tables(0).Rows(0)(0).ToString
                Catch ex As Exception

                End Try
                tmpUPDATE = True
            Else
                Try
                    ' Only the code, provider, stamp and status change; the date and place stay as
                    ' inserted.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_specialpp", " PPSPECIAL = '" & txtPPSPECIAL & "',PROVIDER = '" & pProvider & "',D_UPDATE = '" & dbDate & "', STATUS_AF = '" & statusaf & "' ", "ROWID = '" & tmpRowID & "'")
                    MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception

                End Try
            End If
            ' Refreshes the history list after either path so the saved entry appears.
            Call Showdata()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling backslashes and then single quotes,
    ''' so O'B\C becomes O''B\\C. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
