' Lets the user pick lab tests for a service and either stage them on screen or write them
' straight to the m_lab table. Pressing Enter in txtLAB searches l_labprice for active tests and
' lists them in ListView11 through DisplayDataLAB; choosing a row there copies its columns into
' the entry fields and the form-level tmp fields through Listview11Action. cmdLabSearch_Click
' reads the comma-separated codes that frmLabSearch leaves in the shared gICD2. When tmpUpdate is
' False it appends rows to ListView9 and keeps a price total. Otherwise it inserts m_lab rows,
' including profile components, and reloads ListView9 from the database.
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

#Region "DECLARE GlOBAL"

#End Region
    Private Sub txtLABCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyDown

    End Sub


    Private Sub txtLABCODE_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyUp
    End Sub

    ''' <summary>
    ''' Turns Nothing into an empty string, then doubles backslashes and single quotes so the text
    ''' stays inside a quoted SQL literal, e.g. O'Neil\x becomes O''Neil\\x.
    ''' </summary>
    Private Function EscapeLabSql(ByVal value As String) As String
        Return If(value, "").Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Fills ListView11 with one row per record in the order code, description, price, cost, unit,
    ''' result type, LABFU_CODE. Listview11Action reads the columns back by these positions, so the
    ''' two must change together. A null field shows as "-".
    ''' </summary>
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim lvwItem As ListViewItem
        Dim CountItem As Integer

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView11.Items.Clear()
            ' Suspends repainting until EndUpdate so the whole result set is drawn once.
            ListView11.BeginUpdate()
            For CountItem = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(CountItem)
                Dim strItem As String = ""
                If Not IsDBNull(dr.Item("LAB_CODE")) Then
                    lvwItem = ListView11.Items.Add(dr.Item("LAB_CODE"))
                Else
                    lvwItem = ListView11.Items.Add("-")
                End If
                If Not IsDBNull(dr.Item("LAB_DESC")) Then
                    If Not IsDBNull(dr.Item("CSMBS")) Then
                        ' A non-empty CSMBS is appended in brackets, e.g. LAB_DESC "CBC" with
                        ' CSMBS "A1" shows as "CBC (A1)".
                        If dr.Item("CSMBS") <> "" Then
                            lvwItem.SubItems.Add(dr.Item("LAB_DESC") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            lvwItem.SubItems.Add(dr.Item("LAB_DESC"))
                        End If

                    Else
                        lvwItem.SubItems.Add(dr.Item("LAB_DESC"))
                    End If
                Else
                    lvwItem.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("LABPRICE")) Then
                    lvwItem.SubItems.Add(dr.Item("LABPRICE"))
                Else
                    lvwItem.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("LABCOST")) Then
                    lvwItem.SubItems.Add(dr.Item("LABCOST"))
                Else
                    lvwItem.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("UNIT")) Then
                    lvwItem.SubItems.Add(dr.Item("UNIT"))
                Else
                    lvwItem.SubItems.Add("-")
                End If

                If Not IsDBNull(dr.Item("RESULT_TYPE")) Then
                    lvwItem.SubItems.Add(dr.Item("RESULT_TYPE"))
                Else
                    lvwItem.SubItems.Add("-")
                End If
                ''LABFU_CODE
                If Not IsDBNull(dr.Item("LABFU_CODE")) Then
                    lvwItem.SubItems.Add(dr.Item("LABFU_CODE"))
                Else
                    lvwItem.SubItems.Add("-")
                End If
                ' Index is the zero-based position just assigned by Add, so rows 0, 2, 4 and so on
                ' are shaded.
                If lvwItem.Index Mod 2 = 0 Then
                    lvwItem.BackColor = Color.Ivory
                End If
                ' Runs after the alternating shade, so an inactive row shows pink even on an even
                ' position.
                If dr.Item("STATUS") = "0" Then
                    lvwItem.BackColor = Color.LightPink
                End If

            Next CountItem
            ListView11.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error LAB CODE", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Enter runs a prefix search: only a trailing % is added, so "Glu" matches "Glucose" in either
    ''' description column, limited to STATUS '1'. Down moves focus into the list and selects its
    ''' first row, which raises ItemSelectionChanged and fills the entry fields. With an empty list,
    ''' Items(0) throws and the empty Catch absorbs it.
    ''' </summary>
    Private Sub txtLAB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLAB.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView11.Visible = True
                Dim ds As DataSet
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE (LAB_DESC LIKE '" & EscapeLabSql(txtLAB.Text) & "%' or LAB_DESC_ENG LIKE '" & EscapeLabSql(txtLAB.Text) & "%' ) AND STATUS = '1' ORDER BY LAB_CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    Call DisplayDataLAB(ds)
                Else
                    ' No match clears the old rows but leaves the list visible.
                    ListView11.Items.Clear()
                End If
            End If
            If e.KeyCode = Keys.Down Then

                ListView11.Focus()
                ListView11.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdLabSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabSearch.Click
        ' Cleared first so that a dialog closed without a choice leaves nothing to process.
        gICD2 = ""
        Dim f As New frmLabSearch
        f.ShowDialog()
        ' Staged mode: each code only becomes a ListView9 row here, and nothing is written to the
        ' database in this branch.
        If tmpUpdate = False Then
            If gICD2 <> "" Then
                For Each str As String In gICD2.Split(",")
                    Dim dsLAB As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & str & "' AND STATUS = '1' ")
                    If dsLAB.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(dsLAB.Tables(0).Rows(0).Item("LAB_DESC")) Then
                            If Not IsDBNull(dsLAB.Tables(0).Rows(0).Item("CSMBS")) Then
                                If dsLAB.Tables(0).Rows(0).Item("CSMBS") <> "" Then
                                    txtLAB.Text = dsLAB.Tables(0).Rows(0).Item("LAB_DESC") & " (" & dsLAB.Tables(0).Rows(0).Item("CSMBS") & ")"
                                Else
                                    txtLAB.Text = dsLAB.Tables(0).Rows(0).Item("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = dsLAB.Tables(0).Rows(0).Item("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If
                        lblLabPrice.Text = dsLAB.Tables(0).Rows(0).Item("LABPRICE").ToString
                        lblLABUNIT.Text = dsLAB.Tables(0).Rows(0).Item("UNIT").ToString
                        tmpLABCOST = dsLAB.Tables(0).Rows(0).Item("LABCOST").ToString
                        tmpResultType = dsLAB.Tables(0).Rows(0).Item("RESULT_TYPE").ToString
                        tmpLABFU = dsLAB.Tables(0).Rows(0).Item("LABFU_CODE").ToString
                        tmpLAB_TYPE = dsLAB.Tables(0).Rows(0).Item("LABTYPE").ToString
                        ' LABTYPE "2" marks a profile. The row then carries its own code in the
                        ' last column so the profile can be identified later.
                        If tmpLAB_TYPE = "2" Then
                            tmpPROFILE = str
                        Else
                            tmpPROFILE = ""
                        End If
                        If tmpResultType = "1" Then
                            Call LabResult()
                        Else
                            cboLabResult.Visible = False
                            If tmpResultType = "2" Then
                                txtLABRESULT.Text = ""
                            End If
                        End If
                    End If
                    ' Builds a 13-column row: code, description, price, "0.00", cost, result
                    ' value, result name, unit, "07", blank, position, lab type, profile. Columns
                    ' 3 and 8 match the PAYPRICE and CHARGEITEM values used by the direct insert
                    ' below.
                    Dim lvi As New ListViewItem
                    lvi.UseItemStyleForSubItems = False
                    lvi.Text = str
                    lvi.SubItems.Add(txtLAB.Text)
                    lvi.SubItems.Add(lblLabPrice.Text)
                    lvi.SubItems.Add("0.00")
                    lvi.SubItems.Add(tmpLABCOST.ToString("0.00"))
                    ' Result type "0" uses the free text for both value and name. Other types take
                    ' the combo's value and look up its name, or leave both blank if nothing is
                    ' selected.
                    If tmpResultType = "0" Then
                        lvi.SubItems.Add(txtLABRESULT.Text)
                        lvi.SubItems.Add(txtLABRESULT.Text)
                    Else
                        If cboLabResult.SelectedValue <> "" Then
                            lvi.SubItems.Add(cboLabResult.SelectedValue.ToString)
                            lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(str, cboLabResult.SelectedValue.ToString))
                        Else
                            lvi.SubItems.Add("")
                            lvi.SubItems.Add("")
                        End If
                    End If
                    lvi.SubItems.Add(lblLABUNIT.Text)
                    lvi.SubItems.Add("07")
                    lvi.SubItems.Add("")
                    ' The count before Add equals the zero-based position the new row will take.
                    lvi.SubItems.Add(ListView9.Items.Count)
                    lvi.SubItems.Add(tmpLAB_TYPE)
                    lvi.SubItems.Add(tmpPROFILE)
                    ListView9.Items.Add(lvi)
                    ' UseItemStyleForSubItems is False, so each subitem's BackColor must be set
                    ' for the shading to cover the whole row.
                    For I As Integer = 0 To ListView9.Items.Count - 1
                        If lvi.Index Mod 2 = 0 Then
                            lvi.BackColor = Color.Honeydew
                            lvi.SubItems(0).BackColor = Color.Honeydew
                            lvi.SubItems(1).BackColor = Color.Honeydew
                            lvi.SubItems(2).BackColor = Color.Honeydew
                            lvi.SubItems(3).BackColor = Color.Honeydew
                            lvi.SubItems(4).BackColor = Color.Honeydew
                            lvi.SubItems(5).BackColor = Color.Honeydew
                            lvi.SubItems(6).BackColor = Color.Honeydew
                            lvi.SubItems(7).BackColor = Color.Honeydew
                            lvi.SubItems(8).BackColor = Color.Honeydew
                            lvi.SubItems(9).BackColor = Color.Honeydew
                            lvi.SubItems(10).BackColor = Color.Honeydew
                            lvi.SubItems(11).BackColor = Color.Honeydew
                            lvi.SubItems(12).BackColor = Color.Honeydew
                        End If
                    Next
                    ' The total is recomputed over every row's price column after each code, e.g.
                    ' 120 and 1130 give "1,250.00".
                    Dim Sumtotal As Double = 0
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        Sumtotal += ListView9.Items(i).SubItems(2).Text
                    Next
                    txtSumLabPrice.Text = Sumtotal.ToString("#,##0.00")
                    ' Resets the entry fields so the next code in gICD2 starts from empty values.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()
                Next
            End If
        Else
            ' Direct mode: each code is inserted into m_lab at once and the list is then rebuilt
            ' from the table.
            If gICD2 <> "" Then
                Dim dsLAB As DataSet
                For Each str As String In gICD2.Split(",")
                    Dim dsProfile As DataSet
                    ' Takes the first four characters of the server time as a year, subtracts 543
                    ' (2567 becomes 2567 - 543 = 2024), and appends the next ten characters.
                    Dim ldt As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Dim ds1 As DataSet
                    Dim isOder As String = ""
                    ' The next order number is the highest LAB_ORDER sharing the first four
                    ' characters of sDATE_SERV, plus one. With none, it is that prefix followed by
                    ' "000001", e.g. "2024000001", then 2024000002. The query must run again
                    ' before every insert because each insert raises the maximum.
                    ds1 = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If ds1.Tables(0).Rows.Count > 0 Then
                        isOder = CInt(ds1.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                    Else
                        isOder = sDATE_SERV.Substring(0, 4) & "000001"
                    End If
                    ' Unlike the staged lookup, this query has no STATUS filter, and Rows(0) must
                    ' exist or the insert line throws.
                    dsLAB = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & str & "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & EscapeLabSql(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','" & dsLAB.Tables(0).Rows(0).Item("LABTYPE") & "','','" & ldt & "','" & vUSERID & "','" & str & "','" & dsLAB.Tables(0).Rows(0).Item("LABPRICE") & "','" & dsLAB.Tables(0).Rows(0).Item("LABCOST") & "','0.00','07','2','" & isOder & "','','" & EscapeLabSql(txtProviderLab.Text) & "'")
                    ' For a profile, each component from l_lab_profile gets its own m_lab row.
                    ' That row has LAB_TYPE '0', zero price and cost, its own fresh order number,
                    ' and LAB_PROFILE set to the parent code.
                    If dsLAB.Tables(0).Rows(0).Item("LABTYPE") = "2" Then
                        Dim dsLabcost As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & str & "'")
                        dsProfile = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & str & "' ")
                        If dsProfile.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To dsProfile.Tables(0).Rows.Count - 1
                                Dim isOderProfile As String = ""
                                Dim ds11 As DataSet
                                ds11 = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If ds11.Tables(0).Rows.Count > 0 Then
                                    isOderProfile = CInt(ds11.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                                Else
                                    isOderProfile = sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & EscapeLabSql(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','0','','" & ldt & "','" & vUSERID & "','" & dsProfile.Tables(0).Rows(i).Item("LAB_CODE") & "','0.00','0.00','0.00','07','2','" & isOderProfile & "','" & str & "','" & EscapeLabSql(txtProviderLab.Text) & "'")

                            Next
                        End If
                    End If
                Next
                ' Shown once after all codes are inserted, warning that the charges have changed
                ' and the service needs summarising and saving again.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' Only LAB_TYPE 1 and 2 rows that are not STATUS_AF '8' are shown, so profile
            ' components inserted with type '0' do not appear. The lab label button is enabled
            ' only when rows exist.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & sSEQ & "' AND PID = '" & EscapeLabSql(txtPID.Text) & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','2') ORDER BY ROWID")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayDataView9(ds)
                cmdLableLab.Enabled = True
            Else
                ListView9.Items.Clear()
                cmdLableLab.Enabled = False
            End If
        End If
        ' Cleared after either branch so that stale codes or results do not carry into the next
        ' search.
        gICD2 = ""
        sLABRESULT = ""
    End Sub
    ''' <summary>
    ''' Copies the selected ListView11 row into the entry fields by the column positions written in
    ''' DisplayDataLAB. If several rows are selected, the last one wins. Result type "1" shows the
    ''' combo and fills it through LabResult; type "2" clears the free-text result.
    ''' </summary>
    Private Sub Listview11Action()
        For i As Integer = 0 To ListView11.SelectedItems.Count - 1

            With ListView11.SelectedItems(i)

                txtLABCODE.Text = .SubItems(0).Text
                txtLAB.Text = .SubItems(1).Text
                lblLabPrice.Text = .SubItems(2).Text
                lblLABUNIT.Text = .SubItems(4).Text
                tmpLABCOST = .SubItems(3).Text
                tmpResultType = .SubItems(5).Text
                tmpLABFU = .SubItems(6).Text
            End With

        Next i
        If tmpResultType = "1" Then
            cboLabResult.Visible = True
            Call LabResult()
        Else
            cboLabResult.Visible = False
            If tmpResultType = "2" Then
                txtLABRESULT.Text = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' A click applies the row and then hides the list.
    ''' </summary>
    Private Sub Listview11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView11.Click
        Listview11Action()
        ListView11.Visible = False
    End Sub


    ''' <summary>
    ''' Also raised by keyboard selection and by deselection, so moving through the list updates the
    ''' fields without hiding it. When nothing is selected, only the result-type branch runs, using
    ''' the previous tmpResultType.
    ''' </summary>
    Private Sub Listview11_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView11.ItemSelectionChanged
        Listview11Action()
    End Sub
End Class
