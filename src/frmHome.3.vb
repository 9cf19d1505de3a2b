' Lists homes and keeps the area pickers in step with the tree. Selecting a node in TreeView1
' stores its Name, a concatenated area code, in the shared ID field. ID then drives both the house
' query and the province, amphur and tambon pickers. House rows come from m_home joined with l_cat
' through ClsBusiness.Lc_Business.SELECT_TABLE, filtered by chkError, CheckBox1 and, in
' searchData, by a HOUSE prefix typed in txtHouseSearch; DisplayData then renders them into
' ListView1 with status colours. searchData narrows to a single village only when a tree selection
' has left ID longer than 6 characters; otherwise it spans every area. Tab changes load map,
' picture or mosquito data on demand, and Timer1 blinks a warning label off a shared counter.
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads ID as a two-digit province, amphur and tambon code followed by a village part: with
    ''' more than 8 characters the tail is matched against VILLANAME, otherwise against the VILLAGE
    ''' code. Houses are listed only when ID goes below tambon level and chkHomeShow is ticked,
    ''' while the area pickers and text fields are refreshed for every selection.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' cmdMap starts disabled and is turned back on further down only once ID reaches tambon
        ' level.
        cmdMap.Enabled = False
        ID = TreeView1.SelectedNode.Name
        ' vID is the form of ID placed inside the quoted WHERE literals, while ID itself is kept
        ' for the Substring slicing below.
        Dim vID As String = SqlText(ID)

        ' Cleared first so a node above amphur or tambon level does not leave codes from the
        ' previous selection.
        txtAMPUR.Text = ""
        txtTAMBON.Text = ""
        Dim ds As DataSet

        ' For example "1001020" (7 characters) or "10010203" (8) qualify, but "100102" stops at
        ' tambon level and skips both the house list and the village field.
        If ID.ToString.Length > 6 Then
            If chkHomeShow.Checked = True Then
                Cursor.Current = Cursors.WaitCursor
                ' With chkError unticked, homes whose STATUS_AF is not '8' are kept; ticked, only
                ' STATUS_AF '0' is kept. In SQL a NULL STATUS_AF fails <> '8', so homes without
                ' that status drop out in this branch, whereas searchData wraps the column in
                ' IFNULL and keeps them.
                If chkError.Checked = False Then
                    ' CheckBox1 adds HID NOT IN m_person, restricting the list to homes that have
                    ' no person row.
                    If CheckBox1.Checked = True Then
                        If ID.ToString.Length > 8 Then
                            ' The CONCAT of the four code columns must equal the whole vID, so
                            ' only one village's homes match; ORDER BY HOUSE+1 makes MySQL sort by
                            ' the numeric value of HOUSE, putting 2 before 10 rather than using
                            ' text order.
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" + vID + "' AND STATUS_AF <> '8' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                        Else
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" + vID + "' AND STATUS_AF <> '8' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                        End If
                    Else
                        If ID.ToString.Length > 8 Then
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" + vID + "' AND STATUS_AF <> '8' ORDER BY HOUSE+1")
                        Else
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" + vID + "' AND STATUS_AF <> '8' ORDER BY HOUSE+1")
                        End If

                    End If
                Else
                    If CheckBox1.Checked = True Then
                        If ID.ToString.Length > 8 Then
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" + vID + "' AND IFNULL(STATUS_AF,'') = '0' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                        Else
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" + vID + "' AND IFNULL(STATUS_AF,'') = '0' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                        End If
                    Else
                        If ID.ToString.Length > 8 Then
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" + vID + "' AND IFNULL(STATUS_AF,'') = '0' ORDER BY HOUSE+1")
                        Else
                            ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" + vID + "' AND IFNULL(STATUS_AF,'') = '0' ORDER BY HOUSE+1")
                        End If
                    End If


                End If


                ' DisplayData is only reached when there are rows; an empty result clears the list
                ' and shows a zero count directly.
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayData(ds)
                    ' The count uses a thousands separator, so 1234 rows display as "1,234".
                    Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"
                Else
                    ListView1.Items.Clear()
                    Label1.Text = "จำนวน 0 หลัง"
                End If
                Cursor.Current = Cursors.Default
            End If

            ' Name-based IDs get village "00"; otherwise the characters from position 6 on are
            ' parsed and zero-padded, e.g. "10010203" gives "03" and a 7-character "1001023" gives
            ' "3", shown as "03".
            If ID.Length > 8 Then
                txtVILLAGE.Text = "00"
            Else
                txtVILLAGE.Text = CInt(ID.Substring(6)).ToString("00")
            End If
        End If

        ' The first two characters of ID are the province code, so ID needs at least two
        ' characters to get past this point.
        txtCHANGWAT.Text = ID.Substring(0, 2)
        cboCHANGWAT.SelectedValue = txtCHANGWAT.Text


        ' Loads the amphur list for the province; GROUP BY collapses the duplicate join rows to
        ' one entry per amphur.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.AMPHUR_ID,AMPHUR_NAME ", "l_area A INNER JOIN l_catm B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID)", "WHERE A.PROVINCE_ID = '" & SqlText(txtCHANGWAT.Text) & "'  GROUP BY A.AMPHUR_ID,AMPHUR_NAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboAMPHUR
                .DataSource = ds.Tables(0)
                .DisplayMember = "AMPHUR_NAME"
                .ValueMember = "AMPHUR_ID"
                ' Index 0 is only a default; it is replaced below when ID carries an amphur code.
                .SelectedIndex = 0
            End With
        Else
            ' The DataSource has to be released before Items.Clear, because WinForms does not
            ' allow the Items of a data-bound ComboBox to be changed.
            cboAMPHUR.DataSource = Nothing
            cboAMPHUR.Items.Clear()
        End If
        ' Characters 2 and 3 are the amphur code, e.g. "10010203" gives "01". The tambon list is
        ' reloaded only here, so a province-level node leaves cboTAMBON as it was.
        If ID.ToString.Length > 2 Then
            txtAMPUR.Text = ID.Substring(2, 2)
            cboAMPHUR.SelectedValue = txtAMPUR.Text

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.TAMBOL_ID,TAMBOL_NAME ", "l_area A INNER JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", "WHERE A.PROVINCE_ID = '" & SqlText(txtCHANGWAT.Text) & "' AND B.AMPHUR_ID = '" & SqlText(txtAMPUR.Text) & "' GROUP BY A.TAMBOL_ID,TAMBOL_NAME ")
            If ds.Tables(0).Rows.Count > 0 Then
                With cboTAMBON
                    .DataSource = ds.Tables(0)
                    .DisplayMember = "TAMBOL_NAME"
                    .ValueMember = "TAMBOL_ID"
                    .SelectedIndex = 0
                End With
            Else
                cboTAMBON.DataSource = Nothing
                cboTAMBON.Items.Clear()
            End If
        End If
        ' Characters 4 and 5 are the tambon code, e.g. "10010203" gives "02"; reaching this level
        ' is what enables cmdMap.
        If ID.ToString.Length > 4 Then
            txtTAMBON.Text = ID.Substring(4, 2)
            cboTAMBON.SelectedValue = txtTAMBON.Text
            cmdMap.Enabled = True
        End If
        CheckData()

        ' Focus moves to the house search box so that typing and pressing Enter runs searchData
        ' against the new ID.
        txtHouseSearch.Select()
    End Sub


    ''' <summary>
    ''' Fills ListView1 with one item per row, using HID as the text and an address subitem built
    ''' from HOUSE, village and area names. It relies on the column set chosen by the house queries
    ''' in this class.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim ArrImage() As String = Nothing
        Dim dr As DataRow
        Dim vListView As ListViewItem
        Dim vPro As String = ""
        Dim vAm As String = ""
        Dim vTam As String = ""
        Dim vHouse As String = ""

        Try


            ' BeginUpdate and EndUpdate suspend redrawing, so long lists fill without flicker.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)

                vPro = dr("PROVINCE_NAME")
                vAm = dr("AMPHUR_NAME")
                vTam = dr("TAMBOL_NAME")
                ' Village "00" means the home is identified by VILLANAME rather than by a village
                ' number. Otherwise the number is printed without leading zeros, so "03" becomes
                ' "3".
                If dr("VILLAGE") = "00" Then
                    vHouse = dr("HOUSE").ToString & " " & dr("VILLANAME") & " ต." & vTam & " อ." & vAm
                Else
                    vHouse = dr("HOUSE").ToString & " ม." & CInt(dr("VILLAGE")).ToString("#0") & " ต." & vTam & " อ." & vAm
                End If

                vListView = ListView1.Items.Add(dr("HID"))

                vListView.SubItems.Add(vHouse)

                ' The colours follow assignment order: MintCream on even rows, then Orange for
                ' STATUS_AF '0', then LightPink for STATUS '0'. A row that has both statuses
                ' therefore ends up pink.
                If vListView.Index Mod 2 = 0 Then
                    vListView.BackColor = Color.MintCream
                End If

                If dr("STATUS_AF").ToString() = "0" Then
                    vListView.BackColor = Color.Orange
                End If
                If dr("STATUS").ToString() = "0" Then
                    vListView.BackColor = Color.LightPink
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' A failure on any row, such as a missing column or a value that cannot be converted,
            ' stops the fill and shows the message.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Each tick increments the shared MS counter; lblWarnning shows on odd counts and hides on
    ''' even ones, so the label blinks at the timer interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        MS += 1
        If MS Mod 2 <> 0 Then
            lblWarnning.Visible = True
        Else
            lblWarnning.Visible = False
        End If
    End Sub

    Private Sub cmdSearch1_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch1.Click
        searchData()
    End Sub

    ''' <summary>
    ''' Uses the same filter combinations as the tree selection plus a HOUSE prefix match. When ID
    ''' has 6 characters or fewer, the area condition is dropped and the search covers every area.
    ''' </summary>
    Private Sub searchData()
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        ' Backslashes are doubled before quotes so MySQL reads both literally inside the quoted
        ' pattern, e.g. O'Neil becomes O''Neil. The trailing % then lets "12" match "12", "12/3"
        ' and "120".
        Dim vHouseSearch As String = txtHouseSearch.Text.Replace("\", "\\").Replace("'", "''")
        Dim vID As String = SqlText(ID)

        If ID.ToString.Length > 6 Then
            ' Here the ticked state of chkError comes first: ticked keeps STATUS_AF '0', unticked
            ' keeps anything but '8', with NULL treated as '' so such homes stay in.
            If chkError.Checked = True Then
                If CheckBox1.Checked = True Then
                    If ID.ToString.Length > 8 Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" & vID & "' AND IFNULL(STATUS_AF,'') = '0' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & vID & "' AND IFNULL(STATUS_AF,'') = '0' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                    End If
                Else
                    If ID.ToString.Length > 8 Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" & vID & "' AND IFNULL(STATUS_AF,'') = '0' ORDER BY HOUSE+1")
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & vID & "' AND IFNULL(STATUS_AF,'') = '0' ORDER BY HOUSE+1")
                    End If
                End If
            Else
                If CheckBox1.Checked = True Then
                    If ID.ToString.Length > 8 Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID) ", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" & vID & "' AND IFNULL(STATUS_AF,'') <> '8'  AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID) ", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & vID & "' AND IFNULL(STATUS_AF,'') <> '8'  AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                    End If
                Else
                    If ID.ToString.Length > 8 Then
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" & vID & "' AND IFNULL(STATUS_AF,'') <> '8'  ORDER BY HOUSE+1")
                    Else
                        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%' AND CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & vID & "' AND IFNULL(STATUS_AF,'') <> '8'  ORDER BY HOUSE+1")
                    End If
                End If
            End If
        Else
            If chkError.Checked = True Then
                If CheckBox1.Checked = True Then
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%'  AND IFNULL(STATUS_AF,'') = '0' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                Else
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%'  AND IFNULL(STATUS_AF,'') = '0' ORDER BY HOUSE+1")
                End If
            Else
                If CheckBox1.Checked = True Then
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%'  AND IFNULL(STATUS_AF,'') <> '8' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                Else
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("HID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B ON(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE HOUSE LIKE '" & vHouseSearch & "%'  AND IFNULL(STATUS_AF,'') <> '8' ORDER BY HOUSE+1")
                End If
            End If
        End If

        ' An empty result only clears the list, since DisplayData is called only when there are
        ' rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " หลัง"
        Else
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub chkExpand_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkExpand.CheckedChanged
        If chkExpand.Checked = True Then
            TreeView1.ExpandAll()
        Else
            TreeView1.CollapseAll()
        End If


    End Sub

    ''' <summary>
    ''' Pressing Enter reuses the button handler. Any exception from the search is caught here and
    ''' discarded without a message.
    ''' </summary>
    Private Sub txtHouseSearch_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHouseSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                cmdSearch1_Click(cmdSearch1, New EventArgs)

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tab pages are loaded on demand by index: 2 for the map, 3 for the house picture and 4 for
    ''' the mosquito data.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 2 Then
            ' Coordinates count as present only if something remains after removing '_' and '.',
            ' so a blank masked value such as "__.______" does not call showGIS.
            If txtLATITUDE.Text.Replace("_", "").Replace(".", "") <> "" And txtLONGITUDE.Text.Replace("_", "").Replace(".", "") <> "" Then
                showGIS()

            End If
            ' PictureBox1 is cleared whenever page 2 is shown, whether or not showGIS ran.
            PictureBox1.Image = Nothing
        ElseIf TabControl1.SelectedIndex = 3 Then
            ' When vImage is "0", the picture is a PNG named after hHID in the PicHome folder,
            ' e.g. PicHome & "123" & ".png", and is cleared if that file is absent. Any other
            ' value hands over to ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(PicHome & hHID & ".png") Then
                    PictureBox1.Image = Bitmap.FromFile(PicHome & hHID & ".png")
                Else
                    PictureBox1.Image = Nothing


                End If
            Else
                ShowImage()
            End If

        ElseIf TabControl1.SelectedIndex = 4 Then
            ' ShowDataMosquito fills the page before focus moves to the service date field.
            ShowDataMosquito()
            txtDATE_SERV.Select()
        End If
    End Sub
End Class
