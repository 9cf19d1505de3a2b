' Handles the lab-test part of a service form. Typed text searches an active lab price table into
' a pick list, and a picked row fills the entry fields. Codes chosen in a search dialog either
' become rows of a pending list with a running price total or, when tmpUpdate is set, are inserted
' straight into m_lab with sequential order numbers and profile members expanded. The handlers
' share form fields such as tmpResultType, tmpLABCOST and tmpLAB_TYPE. LabResult reads txtLABCODE,
' so that box must hold the code before it is called.
Imports System.Data.SqlClient
Imports WebCam_Capture

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "zrActionTextLab"
    ''' <summary>
    ''' Fills ListView11 with one row per table row, in this column order: code, description with
    ''' the English text in parentheses, price, cost, unit, result type, follow-up code. A null cell
    ''' shows "-". Listview11Action reads these columns by fixed index 0 to 6, so the order must
    ''' stay in step with it.
    ''' </summary>
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim itmx As ListViewItem

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView11.Items.Clear()
            ListView11.BeginUpdate()
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                Dim sTemp As String = ""

                If IsDBNull(dr.Item("LAB_CODE")) = False Then
                    itmx = ListView11.Items.Add(dr.Item("LAB_CODE"))
                Else
                    itmx = ListView11.Items.Add("-")
                End If

                If IsDBNull(dr.Item("LAB_DESC")) = False Then
                    itmx.SubItems.Add(dr.Item("LAB_DESC") & " (" & dr.Item("LAB_DESC_ENG") & ")")
                Else
                    itmx.SubItems.Add("-")
                End If

                If IsDBNull(dr.Item("LABPRICE")) = False Then
                    itmx.SubItems.Add(dr.Item("LABPRICE"))
                Else
                    itmx.SubItems.Add("-")
                End If
                If IsDBNull(dr.Item("LABCOST")) = False Then
                    itmx.SubItems.Add(dr.Item("LABCOST"))
                Else
                    itmx.SubItems.Add("-")
                End If
                'Add Result Lab Type
                If IsDBNull(dr.Item("UNIT")) = False Then
                    itmx.SubItems.Add(dr.Item("UNIT"))
                Else
                    itmx.SubItems.Add("-")
                End If
                If IsDBNull(dr.Item("RESULT_TYPE")) = False Then
                    itmx.SubItems.Add(dr.Item("RESULT_TYPE"))
                Else
                    itmx.SubItems.Add("-")
                End If
                'Add Result Lab Follow up
                If IsDBNull(dr.Item("LABFU_CODE")) = False Then
                    itmx.SubItems.Add(dr.Item("LABFU_CODE"))
                Else
                    itmx.SubItems.Add("-")
                End If
                ' Even rows get Ivory. A STATUS of "0" then overrides this with LightPink, so
                ' inactive rows stand out whatever their position.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.Ivory
                End If
                If dr.Item("STATUS") = "0" Then
                    itmx.BackColor = Color.LightPink
                End If
            Next
            ListView11.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter runs a prefix search on either description. Down moves focus into the list and selects
    ''' the first row; if the list is empty, Items(0) throws and the empty Catch ignores it.
    ''' </summary>
    Private Sub txtLAB_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLAB.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView11.Visible = True
                ' Backslashes and single quotes are doubled so the text stays inside the quoted
                ' SQL literal, e.g. O'Neil becomes O''Neil.
                Dim sKey As String = txtLAB.Text.Replace("\", "\\").Replace("'", "''")
                ' The search matches text at the start of the Thai or English description, keeps
                ' only STATUS '1' rows and orders them by code.
                Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE (LAB_DESC LIKE '" & sKey & "%' or LAB_DESC_ENG LIKE '" & sKey & "%' ) AND STATUS = '1' ORDER BY LAB_CODE")

                If dt.Tables(0).Rows.Count > 0 Then
                    DisplayDataLAB(dt)
                Else
                    ' Clearing on no match keeps rows from an earlier search from being picked by
                    ' mistake.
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
#End Region

    ''' <summary>
    ''' gICD2 is cleared first so that a dialog closed without a choice leaves it empty.
    ''' frmLabSearch returns the chosen codes comma-separated in gICD2. When tmpUpdate is False,
    ''' each code becomes a ListView9 row; otherwise each is written to m_lab at once.
    ''' </summary>
    Private Sub cmdLabSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabSearch.Click
        gICD2 = ""
        Dim dialog As New frmLabSearch
        dialog.ShowDialog()

        If tmpUpdate = False Then
            If gICD2 <> "" Then
                ' "A1,B2" splits into two codes. A trailing comma adds an empty code, which goes
                ' through the loop like any other.
                Dim stemp() As String = gICD2.Split(","c)
                For Each clabcode In stemp
                    ' Only active price rows are read. The row below is still added when nothing
                    ' matched, built from whatever the entry fields hold.
                    Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & CStr(clabcode).Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' ")
                    If dt.Tables(0).Rows.Count > 0 Then
                        ' Display text is LAB_DESC alone, or "X (Y)" when CSMBS holds a non-empty
                        ' Y.
                        If IsDBNull(dt.Tables(0).Rows(0).Item("LAB_DESC")) = False Then
                            If IsDBNull(dt.Tables(0).Rows(0).Item("CSMBS")) = False Then
                                If dt.Tables(0).Rows(0).Item("CSMBS") <> "" Then
                                    txtLAB.Text = dt.Tables(0).Rows(0).Item("LAB_DESC") & " (" & dt.Tables(0).Rows(0).Item("CSMBS") & ")"
                                Else
                                    txtLAB.Text = dt.Tables(0).Rows(0).Item("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = dt.Tables(0).Rows(0).Item("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If
                        lblLabPrice.Text = dt.Tables(0).Rows(0).Item("LABPRICE").ToString
                        lblLABUNIT.Text = dt.Tables(0).Rows(0).Item("UNIT").ToString
                        ' A null LABCOST becomes an empty string, which CDbl cannot convert. There
                        ' is no Try here, so the exception leaves the handler.
                        tmpLABCOST = CDbl(dt.Tables(0).Rows(0).Item("LABCOST").ToString)
                        tmpResultType = dt.Tables(0).Rows(0).Item("RESULT_TYPE").ToString
                        tmpLABFU = dt.Tables(0).Rows(0).Item("LABFU_CODE").ToString
                        tmpLAB_TYPE = dt.Tables(0).Rows(0).Item("LABTYPE").ToString
                        ' LABTYPE "2" marks a profile, so its own code is kept in the last column
                        ' of the row.
                        If tmpLAB_TYPE = "2" Then
                            tmpProfile = clabcode
                        Else
                            tmpProfile = ""
                        End If
                        'สร้าง result lab type 
                        If tmpResultType = "1" Then
                            cboLabResult.Visible = True
                            LabResult()
                        Else
                            cboLabResult.Visible = False
                            If tmpResultType = "2" Then txtLABRESULT.Text = ""
                        End If
                    End If
                    ' Column layout: 0 code, 1 description, 2 price, 3 "0.00", 4 cost, 5 result
                    ' value, 6 result text, 7 unit, 8 "07", 9 empty, 10 position, 11 lab type, 12
                    ' profile. That makes thirteen cells, matching SubItems(0) to (12) below.
                    ' UseItemStyleForSubItems is False so each cell's own BackColor is drawn.
                    Dim itmx As New ListViewItem
                    itmx.UseItemStyleForSubItems = False
                    itmx.Text = clabcode
                    itmx.SubItems.Add(txtLAB.Text)
                    itmx.SubItems.Add(lblLabPrice.Text)
                    itmx.SubItems.Add("0.00")
                    itmx.SubItems.Add(tmpLABCOST.ToString("0.00"))
                    ' A numeric type "0" result stores the same typed text as both value and
                    ' display text.
                    If tmpResultType = "0" Then
                        itmx.SubItems.Add(txtLABRESULT.Text)
                        itmx.SubItems.Add(txtLABRESULT.Text)
                    Else
                        ' In VB a Nothing SelectedValue compares equal to "", so an unbound combo
                        ' takes the blank branch.
                        If cboLabResult.SelectedValue <> "" Then
                            itmx.SubItems.Add(cboLabResult.SelectedValue.ToString)
                            itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(clabcode, cboLabResult.SelectedValue.ToString))
                        Else
                            itmx.SubItems.Add("")
                            itmx.SubItems.Add("")
                        End If
                    End If
                    itmx.SubItems.Add(lblLABUNIT.Text)
                    itmx.SubItems.Add("07")
                    itmx.SubItems.Add("")
                    ' Count is read before Add, so it is the new row's zero-based position: with
                    ' three rows already listed, the new row gets 3.
                    itmx.SubItems.Add(ListView9.Items.Count)
                    itmx.SubItems.Add(tmpLAB_TYPE)
                    itmx.SubItems.Add(tmpProfile)
                    ListView9.Items.Add(itmx)

                    ' Only the new item is recoloured, based on its own index. Repeating the loop
                    ' gives the same result as running it once.
                    For i = 0 To ListView9.Items.Count - 1
                        If itmx.Index Mod 2 = 0 Then
                            itmx.BackColor = Color.Honeydew
                            itmx.SubItems(0).BackColor = Color.Honeydew
                            itmx.SubItems(1).BackColor = Color.Honeydew
                            itmx.SubItems(2).BackColor = Color.Honeydew
                            itmx.SubItems(3).BackColor = Color.Honeydew
                            itmx.SubItems(4).BackColor = Color.Honeydew
                            itmx.SubItems(5).BackColor = Color.Honeydew
                            itmx.SubItems(6).BackColor = Color.Honeydew
                            itmx.SubItems(7).BackColor = Color.Honeydew
                            itmx.SubItems(8).BackColor = Color.Honeydew
                            itmx.SubItems(9).BackColor = Color.Honeydew
                            itmx.SubItems(10).BackColor = Color.Honeydew
                            itmx.SubItems(11).BackColor = Color.Honeydew
                            itmx.SubItems(12).BackColor = Color.Honeydew
                        End If
                    Next

                    ' Totals column 2 (price) over every row, converting the text to Double. For
                    ' example 1200.00 and 50.00 give "1,250.00".
                    Dim sumcost As Double = 0.0
                    For i = 0 To ListView9.Items.Count - 1
                        sumcost = sumcost + ListView9.Items(i).SubItems(2).Text
                    Next
                    txtSumLabPrice.Text = sumcost.ToString("#,##0.00")

                    ' Fields are reset after each code, so the next code in the loop starts from
                    ' blank entry values.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()
                Next
            End If
        Else
            If gICD2 <> "" Then
                Dim stemp() As String = gICD2.Split(","c)
                For Each clabcode In stemp
                    ' Subtracts 543 from the four-character year at the start of the server date
                    ' and appends characters 4 to 13. The date string must be at least 14
                    ' characters long.
                    Dim sysDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Dim sPID As String = txtPID.Text.Replace("\", "\\").Replace("'", "''")
                    Dim sLabCode As String = CStr(clabcode).Replace("\", "\\").Replace("'", "''")

                    Dim lab_order As String = ""
                    Dim chklab_order As DataSet
                    ' The next order number is the highest LAB_ORDER sharing the first four
                    ' characters of sDATE_SERV, plus one. A highest value ending in 000041 gives
                    ' one ending in 000042. With no match, the prefix plus "000001" starts the
                    ' series.
                    chklab_order = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & ModVariable.sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If chklab_order.Tables(0).Rows.Count > 0 Then
                        lab_order = CInt(chklab_order.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                    Else
                        lab_order = ModVariable.sDATE_SERV.Substring(0, 4) & "000001"
                    End If
                    ' No STATUS filter is applied here, and Rows(0) assumes the code exists in
                    ' l_labprice.
                    Dim dtl As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & sLabCode & "'")
                    ' Inserts the ordered lab with an empty result, PAYPRICE 0.00, CHARGEITEM 07,
                    ' STATUS_AF 2 and no parent profile.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & ModVariable.vHcode & "','" & sPID & "','" & ModVariable.sSEQ & "','" & ModVariable.sDATE_SERV & "','" & dtl.Tables(0).Rows(0).Item("LABTYPE") & "','','" & sysDate & "','" & ModVariable.vUSERID & "','" & sLabCode & "','" & dtl.Tables(0).Rows(0).Item("LABPRICE") & "','" & dtl.Tables(0).Rows(0).Item("LABCOST") & "','0.00','07','2','" & lab_order & "','','" & ModVariable.vPROVIDER_ID & "'")
                    ' For a profile, each member code from l_lab_profile is inserted with LAB_TYPE
                    ' '0', zero prices and LAB_PROFILE set to the parent code.
                    If dtl.Tables(0).Rows(0).Item("LABTYPE") = "2" Then
                        Dim dtl2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & sLabCode & "'")
                        Dim dtl3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & sLabCode & "' ")
                        If dtl3.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To dtl3.Tables(0).Rows.Count - 1
                                Dim lab_profile_order As String = ""
                                Dim chklab_profile As DataSet
                                ' The order number is read again for each member. Each insert must
                                ' be visible before the next read, or two members would get the
                                ' same number.
                                chklab_profile = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & ModVariable.sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If chklab_profile.Tables(0).Rows.Count > 0 Then
                                    lab_profile_order = CInt(chklab_profile.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                                Else
                                    lab_profile_order = ModVariable.sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & ModVariable.vHcode & "','" & sPID & "','" & ModVariable.sSEQ & "','" & ModVariable.sDATE_SERV & "','0','','" & sysDate & "','" & ModVariable.vUSERID & "','" & dtl3.Tables(0).Rows(i)("LAB_CODE").ToString().Replace("\", "\\").Replace("'", "''") & "','0.00','0.00','0.00','07','2','" & lab_profile_order & "','" & sLabCode & "','" & ModVariable.vPROVIDER_ID & "'")
                            Next
                        End If
                    End If
                Next
                ' Shown once, after all codes are inserted. It warns that the charges have changed
                ' and the service must be summarised and saved again.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        ' These shared values are cleared so the next dialog or entry starts empty.
        gICD2 = ""
        sLABRESULT = ""
    End Sub

    ''' <summary>
    ''' Copies the selected row into the entry fields, using the column indexes DisplayDataLAB
    ''' writes. If several rows are selected, the last one wins. A "-" cost, written for a null
    ''' LABCOST, makes CDbl throw.
    ''' </summary>
    Private Sub Listview11Action()
        For i As Integer = 0 To ListView11.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView11.SelectedItems(i)
            txtLABCODE.Text = lvi.SubItems(0).Text
            txtLAB.Text = lvi.SubItems(1).Text
            lblLabPrice.Text = lvi.SubItems(2).Text
            lblLABUNIT.Text = lvi.SubItems(4).Text 'lblLABUNIT
            tmpLABCOST = CDbl(lvi.SubItems(3).Text)
            tmpResultType = lvi.SubItems(5).Text
            tmpLABFU = lvi.SubItems(6).Text
        Next

        'สร้าง result lab type 
        If tmpResultType = "1" Then
            cboLabResult.Visible = True
            LabResult()
        Else
            cboLabResult.Visible = False
            If tmpResultType = "2" Then txtLABRESULT.Text = ""
        End If
    End Sub

    Private Sub Listview11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView11.Click
        Listview11Action()
        ListView11.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps the entry fields in step as the selection moves with the arrow keys, without hiding
    ''' the list.
    ''' </summary>
    Private Sub Listview11_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView11.ItemSelectionChanged
        Listview11Action()
    End Sub

    ''' <summary>
    ''' Enter copies the row, hides the list and moves focus to the result box for the next step of
    ''' entry.
    ''' </summary>
    Private Sub Listview11_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView11.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview11Action()
                ListView11.Visible = False
                txtLABRESULT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Binds the combo to l_lab_result rows for the code in txtLABCODE, showing LAB_DESC, returning
    ''' LAB_VALUE and selecting the first row. If no rows match, the previous binding stays.
    ''' </summary>
    Private Sub LabResult()
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & txtLABCODE.Text.Replace("\", "\\").Replace("'", "''") & "'")
        If dt.Tables(0).Rows.Count > 0 Then
            With cboLabResult
                .DataSource = dt.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_VALUE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' For a numeric result type "0", Enter rewrites the value with two decimals, so "7.5" becomes
    ''' "7.50". Text that is not a number shows an error and selects the text so it can be retyped,
    ''' without moving on. A valid entry passes focus to the add button.
    ''' </summary>
    Private Sub txtLABRESULT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If tmpResultType = "0" Then
                        txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABRESULT.SelectAll()
                    Exit Sub
                End Try
                cmdLABADD.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
