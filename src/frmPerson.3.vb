' Lists houses for a location chosen in TreeView1, or found by house number, and loads the people
' of a chosen house. TreeView1_AfterSelect stores the selected node's Name in the form field ID.
' cmdSearch1_Click reads that same field to decide whether a house-number search is limited to
' that location. Both handlers build a query, pass the DataSet to DisplayData to fill ListView1,
' and show the row count in Label1. ListView1Action reads the HID and third column of the selected
' row, fills the labels and passes the house's person rows to DisplayData2, while chkError
' switches every query to a narrower status filter.
Partial Public Class frmPerson
    Inherits System.Windows.Forms.Form

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' ID is the form-level field that cmdSearch1_Click also reads, so the last tree selection
        ' sets the scope for later searches.
        ID = TreeView1.SelectedNode.Name

        ' IDs of six characters or fewer load nothing here. A 9-or-more-character ID is matched
        ' against CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME), and a 7- or 8-character ID against
        ' CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE).
        If ID.ToString.Length > 6 Then
            Dim strQuery As DataSet
            Dim QueryX As Integer
            Cursor.Current = Cursors.WaitCursor
            ' With chkError ticked, only houses whose HID has no row in m_person are listed. Both
            ' modes drop houses whose STATUS_AF is '8'.
            If chkError.Checked Then
                If ID.ToString.Length > 8 Then
                    ' Adding a number to HOUSE makes MySQL order the house text numerically, so
                    ' house 2 sorts before house 10.
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("HID,VHVID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                Else
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("HID,VHVID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' AND HID NOT IN(SELECT HID FROM m_person) ORDER BY HOUSE+1")
                End If

            Else
                If ID.ToString.Length > 8 Then
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("HID,VHVID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLANAME) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' ORDER BY HOUSE+1")
                Else
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("HID,VHVID,HOUSE,CHANGWAT,AMPUR,TAMBON,VILLAGE,VILLANAME,IFNULL(STATUS_AF,'') AS STATUS_AF,IFNULL(STATUS,'') AS STATUS,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME", " m_home A JOIN l_cat B On(A.TAMBON = B.TAMBOL_ID AND A.AMPUR = B.AMPHUR_ID AND A.CHANGWAT = B.PROVINCE_ID)", " WHERE CONCAT(CHANGWAT,AMPUR,TAMBON,VILLAGE) = '" & SqlText(ID) & "' AND STATUS_AF <> '8' ORDER BY HOUSE+1")
                End If
            End If

            ' DisplayData runs only when at least one house matched.
            If strQuery.Tables(0).Rows.Count > 0 Then
                DisplayData(strQuery)
                QueryX = strQuery.Tables(0).Rows.Count
                ' The #,##0 format adds thousands separators, so 1234 houses show as 1,234.
                Label1.Text = "จำนวน " & QueryX.ToString("#,##0") & " หลัง"
            End If
            Cursor.Current = Cursors.Default
        End If


        ' The house-number box is cleared after every tree selection, including one whose ID is
        ' too short to query.
        txtHouseSearch.Text = ""
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per house: HID, a built address text and VHVID. The Label1
    ''' count is left to the caller.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim i As Integer
        Dim myDataRow As DataRow
        Dim myListViewItemr As ListViewItem
        Dim DaChangwat As String = ""
        Dim DaAmpur As String = ""
        Dim DaTambon As String = ""
        Dim DaAddress As String = ""
        Dim fmVillage As Integer
        Try
            Dim item() As String = Nothing

            With ListView1
                ' Items are cleared before BeginUpdate, and each row is added inside the update
                ' block so the list redraws once at EndUpdate.
                .Items.Clear()
                .BeginUpdate()
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    myDataRow = ds.Tables(0).Rows(i)
                    DaChangwat = CStr(myDataRow("PROVINCE_NAME"))
                    DaAmpur = CStr(myDataRow("AMPHUR_NAME"))
                    DaTambon = CStr(myDataRow("TAMBOL_NAME"))
                    ' A VILLAGE code of "00" shows VILLANAME in the address instead of a village
                    ' number.
                    If myDataRow("VILLAGE") = "00" Then
                        DaAddress = myDataRow("HOUSE").ToString & " " & myDataRow("VILLANAME") & " ต." & DaTambon & " อ." & DaAmpur
                    Else
                        ' CInt drops leading zeros, so a VILLAGE of "03" is shown as 3.
                        fmVillage = CInt(myDataRow("VILLAGE"))
                        DaAddress = myDataRow("HOUSE").ToString & " ม." & fmVillage.ToString("#0") & " ต." & DaTambon & " อ." & DaAmpur
                    End If
                    ' Column order is HID, address, VHVID. ListView1Action reads SubItems(0) and
                    ' SubItems(2) by this position.
                    myListViewItemr = .Items.Add(myDataRow("HID"))
                    myListViewItemr.SubItems.Add(DaAddress)
                    If Not IsDBNull(myDataRow("VHVID")) Then
                        myListViewItemr.SubItems.Add(myDataRow("VHVID"))
                    Else
                        myListViewItemr.SubItems.Add("")
                    End If

                    ' Rows 0, 2, 4 and so on get the striped background.
                    If myListViewItemr.Index Mod 2 = 0 Then
                        myListViewItemr.BackColor = Color.MintCream
                    End If

                    'ตรวจสอบบ้านที่รอยืนยัน
                    If myDataRow("STATUS_AF") = "0" Then
                        ' Orange is set after the stripe, so a house with STATUS_AF "0" is orange
                        ' whatever its index.
                        myListViewItemr.BackColor = Color.Orange
                    End If

                Next

                .EndUpdate()

            End With
        Catch ex As Exception
            ' Any failure while reading a row, such as a missing column, is shown in a message box
            ' titled Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Finds houses by exact house number. The INNER JOIN to m_person means only houses with at
    ''' least one person row can match, and COUNT(CID) gives that row count per house as m_COUNT.
    ''' </summary>
    Private Sub cmdSearch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch1.Click

        Cursor.Current = Cursors.WaitCursor
        Dim strQuery As DataSet
        Dim QueryX As Integer
        ' The house text is escaped once and reused in every query branch below.
        Dim houseSearch As String = SqlText(txtHouseSearch.Text)
        ' A tree ID longer than six characters limits the search to that location, using the same
        ' VILLANAME/VILLAGE length rule as TreeView1_AfterSelect.
        If ID.ToString.Length > 6 Then
            ' With chkError ticked, only houses with STATUS '0' are kept, and HAVING keeps a house
            ' only if at least one of its person rows has STATUS_AF '0'.
            If chkError.Checked Then
                If ID.ToString.Length > 8 Then
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE,VILLANAME,COUNT(CID) AS m_COUNT, IFNULL(B.STATUS_AF,'') AS STATUS_AF,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME,IFNULL(A.VHVID,'') AS VHVID", " m_home A INNER JOIN m_person B ON(A.HID = B.HID) JOIN l_cat C ON(A.TAMBON = C.TAMBOL_ID AND A.AMPUR = C.AMPHUR_ID AND A.CHANGWAT = C.PROVINCE_ID)", " WHERE IFNULL(STATUS,'') = '0' AND CONCAT(A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLANAME) = '" & SqlText(ID) & "' AND A.HOUSE = '" & houseSearch & "' GROUP BY A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,TAMBON,A.VILLAGE HAVING SUM(CASE WHEN B.STATUS_AF = '0' THEN 1 ELSE 0 END) > 0 ORDER BY A.HOUSE+0")
                Else
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE,VILLANAME,COUNT(CID) AS m_COUNT, IFNULL(B.STATUS_AF,'') AS STATUS_AF,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME,IFNULL(A.VHVID,'') AS VHVID", " m_home A INNER JOIN m_person B ON(A.HID = B.HID) JOIN l_cat C ON(A.TAMBON = C.TAMBOL_ID AND A.AMPUR = C.AMPHUR_ID AND A.CHANGWAT = C.PROVINCE_ID)", " WHERE IFNULL(STATUS,'') = '0' AND CONCAT(A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE) = '" & SqlText(ID) & "' AND A.HOUSE = '" & houseSearch & "' GROUP BY A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,TAMBON,A.VILLAGE HAVING SUM(CASE WHEN B.STATUS_AF = '0' THEN 1 ELSE 0 END) > 0 ORDER BY A.HOUSE+0")
                End If
            Else
                ' Unticked, houses with any STATUS other than '0' are kept. A NULL STATUS becomes
                ' '' and so passes.
                If ID.ToString.Length > 8 Then
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE,VILLANAME,COUNT(CID) AS m_COUNT, IFNULL(B.STATUS_AF,'') AS STATUS_AF,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME,IFNULL(A.VHVID,'') AS VHVID", " m_home A INNER JOIN m_person B ON(A.HID = B.HID) JOIN l_cat C ON(A.TAMBON = C.TAMBOL_ID AND A.AMPUR = C.AMPHUR_ID AND A.CHANGWAT = C.PROVINCE_ID)", " WHERE IFNULL(STATUS,'') <> '0' AND CONCAT(A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLANAME) = '" & SqlText(ID) & "' AND A.HOUSE = '" & houseSearch & "' GROUP BY A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,TAMBON,A.VILLAGE ORDER BY A.HOUSE+0")
                Else
                    strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE,VILLANAME,COUNT(CID) AS m_COUNT, IFNULL(B.STATUS_AF,'') AS STATUS_AF,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME,IFNULL(A.VHVID,'') AS VHVID", " m_home A INNER JOIN m_person B ON(A.HID = B.HID) JOIN l_cat C ON(A.TAMBON = C.TAMBOL_ID AND A.AMPUR = C.AMPHUR_ID AND A.CHANGWAT = C.PROVINCE_ID)", " WHERE IFNULL(STATUS,'') <> '0' AND CONCAT(A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE) = '" & SqlText(ID) & "' AND A.HOUSE = '" & houseSearch & "' GROUP BY A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,TAMBON,A.VILLAGE ORDER BY A.HOUSE+0")
                End If
            End If
        Else
            ' With no location chosen, the house number is matched across every location.
            If chkError.Checked Then
                strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE,VILLANAME,COUNT(CID) AS m_COUNT, IFNULL(B.STATUS_AF,'') AS STATUS_AF,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME,IFNULL(A.VHVID,'') AS VHVID", " m_home A INNER JOIN m_person B ON(A.HID = B.HID) JOIN l_cat C ON(A.TAMBON = C.TAMBOL_ID AND A.AMPUR = C.AMPHUR_ID AND A.CHANGWAT = C.PROVINCE_ID)", " WHERE IFNULL(STATUS,'') = '0' AND A.HOUSE = '" & houseSearch & "'  GROUP BY A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE HAVING SUM(CASE WHEN B.STATUS_AF = '0' THEN 1 ELSE 0 END) > 0 ORDER BY A.HOUSE+0")
            Else
                strQuery = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE,VILLANAME,COUNT(CID) AS m_COUNT, IFNULL(B.STATUS_AF,'') AS STATUS_AF,TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME,IFNULL(A.VHVID,'') AS VHVID", " m_home A INNER JOIN m_person B ON(A.HID = B.HID) JOIN l_cat C ON(A.TAMBON = C.TAMBOL_ID AND A.AMPUR = C.AMPHUR_ID AND A.CHANGWAT = C.PROVINCE_ID)", " WHERE IFNULL(STATUS,'') <> '0' AND A.HOUSE = '" & houseSearch & "' GROUP BY A.HID,A.HOUSE,A.CHANGWAT,A.AMPUR,A.TAMBON,A.VILLAGE ORDER BY A.HOUSE+0")
            End If
        End If

        If strQuery.Tables(0).Rows.Count > 0 Then
            DisplayData(strQuery)
            QueryX = strQuery.Tables(0).Rows.Count
            Label1.Text = "จำนวน " & QueryX.ToString("#,##0") & " หลัง"
        Else
            ' An empty result clears the list and shows a zero count, unlike a tree selection.
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 หลัง"
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtHouseSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHouseSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter runs the same search as the button. Any exception from the search is
                ' swallowed by the empty Catch.
                cmdSearch1_Click(cmdSearch1, New EventArgs())
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets Panel5 and the edit buttons, then loads the person rows of the selected house into
    ''' ListView2 through DisplayData2.
    ''' </summary>
    Private Sub ListView1Action()
        Panel5.Refresh()
        Panel5.Invalidate()
        Panel5.Controls.Clear()
        RadioButton1.Checked = True
        Panel5.Visible = False
        x = 5

        Dim XX As DataSet


        Dim ListItem As ListViewItem
        Dim wnd As Integer
        ' With several rows selected, the last one wins. With none, hHID, tmpHID and tmpVHID keep
        ' their earlier values.
        For wnd = 0 To ListView1.SelectedItems.Count - 1
            ListItem = ListView1.SelectedItems.Item(wnd)
            hHID = ListItem.SubItems(0).Text 'Get Barcode or ID
            tmpHID = ListItem.SubItems(0).Text
            ' SubItems(2) is the VHVID column written by DisplayData, or "" when it was NULL.
            tmpVHID = ListItem.SubItems(2).Text
        Next


        Label5.Text = "บ้านเลขที่ " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_HID(tmpHID)
        lblUpdate.Text = "อสม. ที่ดูแล : " & ClsBusiness.Lc_Business.SELECT_NAME_PERSON(tmpVHID)

        ' Person rows with STATUS_AF '8' are left out, and rows are listed from the largest BIRTH
        ' value down.
        XX = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE HID = '" & SqlText(hHID) & "' AND STATUS_AF <> '8' ORDER BY BIRTH DESC ")
        If XX.Tables(0).Rows.Count > 0 Then
            DisplayData2(XX)
            cmdAddPerson.Enabled = True
        Else
            ' With no person rows, ListView2 is emptied so the previous house's people are not
            ' left showing.
            ListView1.Enabled = True
            ListView2.Items.Clear()
            cmdAddPerson.Enabled = False
        End If
        ' Adding a person stays possible through cmdAddPerson2 even when the house has no one yet,
        ' while saving and detail stay off until something is chosen.
        cmdAddPerson2.Enabled = True
        cmdSave.Enabled = False

        GroupBox1.Enabled = True
        cmdDetail.Enabled = False

        tmpTmpError = False

    End Sub

    ''' <summary>
    ''' Doubles each backslash first and then each single quote, so the text can sit inside a
    ''' single-quoted SQL literal. For example, O'Ne\ becomes O''Ne\\. A Nothing value throws,
    ''' because Replace is called on it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
