' Handles the lab-order part of the service screen: choosing lab codes from a search dialog or a
' drop-down list, entering one result, and then either adding rows to ListView9 or writing orders
' straight into m_lab. gICD2 is cleared before frmLabSearch opens and is read afterwards as a
' comma-separated list of codes, and tmpUpdate decides which of the two paths runs. The tmp*
' fields (result type, cost, LABFU, lab type, profile, row id) are shared by the handlers: the
' list handlers fill them, and LabResult, the result-box handlers and the add path read them. The
' result combo shows a code's choices only after LabResult runs while txtLABCODE holds that code.
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs after the modal search closes; gICD2 is then split on commas, so each code picked in
    ''' the dialog is processed once, in order.
    ''' </summary>
    Private Sub cmdLabSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabSearch.Click
        gICD2 = ""
        Dim f As New frmLabSearch
        f.ShowDialog()
        ' With tmpUpdate False the picks only become ListView9 rows in memory; otherwise each pick
        ' is inserted into m_lab right away.
        If tmpUpdate = False Then

            If Not gICD2 = "" Then
                Dim tmpText() As String = gICD2.Split(",")
                For Each item In tmpText
                    ' Only an active price row (STATUS '1') is used; a code without one still gets
                    ' a list row, built from whatever the controls hold, which after the first
                    ' pass are the reset values.
                    Dim tmpData3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & SqlText(item) & "' AND STATUS = '1' ")
                    If tmpData3.Tables(0).Rows.Count > 0 Then
                        ' The description shows the CSMBS value in brackets only when that column
                        ' is neither NULL nor empty, e.g. "X (Y)"; a NULL description blanks the
                        ' field.
                        If Not IsDBNull(tmpData3.Tables(0).Rows(0).Item("LAB_DESC")) Then
                            If Not IsDBNull(tmpData3.Tables(0).Rows(0).Item("CSMBS")) Then
                                If tmpData3.Tables(0).Rows(0).Item("CSMBS") <> "" Then
                                    txtLAB.Text = tmpData3.Tables(0).Rows(0).Item("LAB_DESC") & " (" & tmpData3.Tables(0).Rows(0).Item("CSMBS") & ")"
                                Else
                                    txtLAB.Text = tmpData3.Tables(0).Rows(0).Item("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = tmpData3.Tables(0).Rows(0).Item("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If


                        lblLabPrice.Text = (tmpData3.Tables(0).Rows(0).Item("LABPRICE")).ToString
                        lblLABUNIT.Text = (tmpData3.Tables(0).Rows(0).Item("UNIT")).ToString
                        tmpLABCOST = (tmpData3.Tables(0).Rows(0).Item("LABCOST")).ToString
                        tmpResultType = (tmpData3.Tables(0).Rows(0).Item("RESULT_TYPE")).ToString
                        tmpLABFU = (tmpData3.Tables(0).Rows(0).Item("LABFU_CODE")).ToString
                        tmpLAB_TYPE = (tmpData3.Tables(0).Rows(0).Item("LABTYPE")).ToString
                        ' Lab type "2" marks a profile, so the code itself is kept as the profile
                        ' value that goes into column 12 of the row.
                        If tmpLAB_TYPE = "2" Then
                            tmpProfile = item
                        Else
                            tmpProfile = ""
                        End If
                        ' Result type "1" means a fixed choice list loaded by LabResult; type "2"
                        ' clears the free-text box; type "0" leaves the box as it is for numeric
                        ' entry.
                        If tmpResultType = "1" Then
                            cboLabResult.Visible = True
                            LabResult()
                        Else
                            cboLabResult.Visible = False
                            If tmpResultType = "2" Then
                                txtLABRESULT.Text = ""
                            End If
                        End If
                    End If
                    ' Column layout relied on by ListView9action and the price sum: 0 code, 1
                    ' description, 2 price, 3 "0.00", 4 cost, 5 result value, 6 result name, 7
                    ' unit, 8 "07", 9 empty, 10 row position, 11 lab type, 12 profile.
                    Dim lstItem1 As New ListViewItem
                    ' Needed so the per-cell BackColor set below takes effect.
                    lstItem1.UseItemStyleForSubItems = False
                    lstItem1.Text = item
                    lstItem1.SubItems.Add(txtLAB.Text)

                    lstItem1.SubItems.Add(lblLabPrice.Text)
                    lstItem1.SubItems.Add("0.00")
                    lstItem1.SubItems.Add(tmpLABCOST.ToString("0.00"))

                    ' Numeric results store the text box twice, as value and name; choice results
                    ' store the combo value and its looked-up name, or two empty cells if nothing
                    ' is selected.
                    If tmpResultType = "0" Then
                        lstItem1.SubItems.Add(txtLABRESULT.Text)
                        lstItem1.SubItems.Add(txtLABRESULT.Text)
                    Else
                        If cboLabResult.SelectedValue <> "" Then
                            lstItem1.SubItems.Add(cboLabResult.SelectedValue.ToString)
                            lstItem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(item, cboLabResult.SelectedValue.ToString))
                        Else
                            lstItem1.SubItems.Add("")
                            lstItem1.SubItems.Add("")
                        End If
                    End If
                    lstItem1.SubItems.Add(lblLABUNIT.Text)

                    lstItem1.SubItems.Add("07")
                    lstItem1.SubItems.Add("")
                    ' The count is taken before the add, so it equals the new row's zero-based
                    ' index.
                    lstItem1.SubItems.Add(ListView9.Items.Count)
                    lstItem1.SubItems.Add(tmpLAB_TYPE)
                    lstItem1.SubItems.Add(tmpProfile)

                    ListView9.Items.Add(lstItem1)

                    ' Each new row at an even index gets Honeydew on all 13 cells, which gives
                    ' alternating row colors.
                    For i = 0 To ListView9.Items.Count - 1
                        If lstItem1.Index Mod 2 = 0 Then
                            lstItem1.BackColor = Color.Honeydew
                            lstItem1.SubItems(0).BackColor = Color.Honeydew
                            lstItem1.SubItems(1).BackColor = Color.Honeydew
                            lstItem1.SubItems(2).BackColor = Color.Honeydew
                            lstItem1.SubItems(3).BackColor = Color.Honeydew
                            lstItem1.SubItems(4).BackColor = Color.Honeydew
                            lstItem1.SubItems(5).BackColor = Color.Honeydew
                            lstItem1.SubItems(6).BackColor = Color.Honeydew
                            lstItem1.SubItems(7).BackColor = Color.Honeydew
                            lstItem1.SubItems(8).BackColor = Color.Honeydew
                            lstItem1.SubItems(9).BackColor = Color.Honeydew
                            lstItem1.SubItems(10).BackColor = Color.Honeydew
                            lstItem1.SubItems(11).BackColor = Color.Honeydew
                            lstItem1.SubItems(12).BackColor = Color.Honeydew
                        End If
                    Next
                    ' Total is rebuilt from column 2 of every row, e.g. 150 and 1234.5 give
                    ' "1,384.50"; a non-numeric price text would throw here.
                    Dim sumLabprice As Double = 0
                    For i = 0 To ListView9.Items.Count - 1
                        sumLabprice = sumLabprice + ListView9.Items(i).SubItems(2).Text
                    Next
                    txtSumLabPrice.Text = sumLabprice.ToString("#,##0.00")
                    ' The entry controls are reset so the next code in the loop, and the next
                    ' manual entry, start clean.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()


                Next
            End If
        Else

            If Not gICD2 = "" Then

                Dim tmpText() As String = gICD2.Split(",")
                For Each item In tmpText

                    ' The first four characters of the server time have 543 subtracted and are
                    ' joined to the next ten characters to form D_UPDATE.
                    Dim tmpD_Update = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    Dim tmpLabODR As String = ""
                    ' Orders are numbered per four-character prefix from sDATE_SERV: the highest
                    ' existing LAB_ORDER with that prefix plus one, e.g. 1234000041 gives
                    ' 1234000042.
                    Dim tmpODR As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" + sDATE_SERV.Substring(0, 4) + "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If tmpODR.Tables(0).Rows.Count > 0 Then
                        tmpLabODR = CInt(tmpODR.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                    Else
                        ' With no order under that prefix yet, numbering starts at prefix &
                        ' "000001".
                        tmpLabODR = sDATE_SERV.Substring(0, 4) & "000001"
                    End If

                    Dim tmpLABDetail As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & SqlText(item) & "'")
                    ' Rows(0) is read without a count check, so each code needs a row in
                    ' l_labprice here (STATUS is not filtered). The main row takes the listed
                    ' price and cost, PAYPRICE 0.00, CHARGEITEM "07", STATUS_AF "2" and an empty
                    ' LAB_PROFILE.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','" & tmpLABDetail.Tables(0).Rows(0).Item("LABTYPE") & "','','" & tmpD_Update & "','" & vUSERID & "','" & SqlText(item) & "','" & tmpLABDetail.Tables(0).Rows(0).Item("LABPRICE") & "','" & tmpLABDetail.Tables(0).Rows(0).Item("LABCOST") & "','" & "0.00" & "','" & "07" & "','" & "2" & "','" & tmpLabODR & "','','" & vPROVIDER_ID & "'")
                    If tmpLABDetail.Tables(0).Rows(0).Item("LABTYPE") = "2" Then 'Profile
                        Dim tmpLABDetailPr As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & SqlText(item) & "'")
                        ' Members of a profile come from l_lab_profile; each one becomes its own
                        ' m_lab row.
                        Dim tmpProfile As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & SqlText(item) & "' ")
                        If tmpProfile.Tables(0).Rows.Count > 0 Then
                            For jj = 0 To tmpProfile.Tables(0).Rows.Count - 1
                                Dim tmpLabODR2 As String = ""
                                ' The next order is looked up again before each insert because the
                                ' previous insert raised the highest number.
                                Dim tmpODR2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" + sDATE_SERV.Substring(0, 4) + "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If tmpODR2.Tables(0).Rows.Count > 0 Then
                                    tmpLabODR2 = CInt(tmpODR2.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                                Else
                                    tmpLabODR2 = sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                ' Member rows get LAB_TYPE "0", zero price, cost and pay price,
                                ' and point back to the profile code through LAB_PROFILE.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','" & "0" & "','" & "" & "','" & tmpD_Update & "','" & vUSERID & "','" & SqlText(tmpProfile.Tables(0).Rows(jj).Item("LAB_CODE").ToString) & "','" & "0.00" & "','" & "0.00" & "','" & "0.00" & "','" & "07" & "','" & "2" & "','" & tmpLabODR2 & "','" & SqlText(item) & "','" & vPROVIDER_ID & "'")

                            Next
                        End If
                    End If

                Next
                ' Shown once after all picked codes are inserted, not once per code.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        ' Both shared values are cleared whichever path ran, so a later search does not reuse old
        ' picks.
        gICD2 = ""
        sLABRESULT = ""

    End Sub

    ''' <summary>
    ''' Copies the chosen suggestion into the entry controls. ListView11 columns: 0 code, 1
    ''' description, 2 price, 3 cost, 4 unit, 5 result type, 6 LABFU. With several rows selected,
    ''' the last one wins.
    ''' </summary>
    Private Sub Listview11Action()
        For i = 0 To Me.ListView11.SelectedItems.Count - 1
            Dim tmp As ListViewItem = Me.ListView11.SelectedItems(i)
            Me.txtLABCODE.Text = tmp.SubItems(0).Text
            Me.txtLAB.Text = tmp.SubItems(1).Text
            Me.lblLabPrice.Text = tmp.SubItems(2).Text
            Me.lblLABUNIT.Text = tmp.SubItems(4).Text
            tmpLABCOST = tmp.SubItems(3).Text
            tmpResultType = tmp.SubItems(5).Text
            tmpLABFU = tmp.SubItems(6).Text
        Next
        ' Same result-type switch as the search path: "1" loads the choice list, "2" clears the
        ' text box.
        If tmpResultType = "1" Then
            cboLabResult.Visible = True
            LabResult()
        Else
            cboLabResult.Visible = False
            If tmpResultType = "2" Then
                txtLABRESULT.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click fills the fields and closes the suggestion list; a selection change fills them but
    ''' keeps the list open.
    ''' </summary>
    Private Sub Listview11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView11.Click
        Listview11Action()
        Me.ListView11.Visible = False

    End Sub

    Private Sub Listview11_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView11.ItemSelectionChanged
        Listview11Action()
    End Sub

    ''' <summary>
    ''' Enter confirms the highlighted suggestion, closes the list and moves on to the result box.
    ''' Any exception is swallowed.
    ''' </summary>
    Private Sub Listview11_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView11.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Listview11Action()
                Me.ListView11.Visible = False
                txtLABRESULT.Select()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Looks up choices for whatever txtLABCODE holds at call time. LAB_DESC is shown and LAB_VALUE
    ''' is stored. If no choices exist, the combo keeps its previous source.
    ''' </summary>
    Private Sub LabResult()
        Dim lab_result As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" + SqlText(txtLABCODE.Text) + "'")
        If lab_result.Tables(0).Rows.Count > 0 Then
            With Me.cboLabResult
                .DataSource = lab_result.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_VALUE"
                .SelectedIndex = 0
            End With
        End If
    End Sub


    ''' <summary>
    ''' For numeric results (type "0"), Enter rewrites the value with two decimals, e.g. "7.5"
    ''' becomes "7.50". Text that is not a number shows an error, selects the text and keeps focus
    ''' here; otherwise focus moves to the add button.
    ''' </summary>
    Private Sub txtLABRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABRESULT.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If tmpResultType = "0" Then 'input
                        txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
                    End If
                Catch ea As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABRESULT.SelectAll()
                    Return
                End Try

                Me.cmdLABADD.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads a ListView9 row back into the entry controls using the column layout built in
    ''' cmdLabSearch_Click. The description is fetched again by code rather than taken from column
    ''' 1.
    ''' </summary>
    Private Sub ListView9action()
        For i = 0 To Me.ListView9.SelectedItems.Count - 1
            Dim tmp As ListViewItem = Me.ListView9.SelectedItems(i)
            Me.txtLABCODE.Text = tmp.SubItems(0).Text
            Me.txtLAB.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(txtLABCODE.Text)
            Me.lblLabPrice.Text = tmp.SubItems(2).Text
            tmpLABCOST = tmp.SubItems(4).Text
            ' When CheckLAB returns True the result type is forced to "1" and the combo is set to
            ' the stored value from column 5; any other type puts column 5 into the text box.
            If CheckLAB(txtLABCODE.Text) = True Then
                tmpResultType = "1"
                LabResult()
                Me.cboLabResult.Visible = True
                Me.cboLabResult.SelectedValue = tmp.SubItems(5).Text
            Else
                If tmpResultType = "0" Then
                    Me.cboLabResult.Visible = False
                    Me.txtLABRESULT.Text = tmp.SubItems(5).Text
                Else
                    Me.cboLabResult.Visible = False
                    Me.txtLABRESULT.Text = tmp.SubItems(5).Text
                End If
            End If
            ' Unit comes from column 7, LABFU from column 9 and the row id from column 10.
            Me.lblLABUNIT.Text = tmp.SubItems(7).Text
            tmpLABFU = tmp.SubItems(9).Text
            tmpDRowID = tmp.SubItems(10).Text
        Next
    End Sub
    Private Sub ListView9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView9.Click
        ListView9action()
    End Sub

    ''' <summary>
    ''' Applies the same two-decimal formatting when focus leaves the box, so a value typed without
    ''' pressing Enter is still normalised.
    ''' </summary>
    Private Sub txtLABRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABRESULT.Leave
        Try
            If tmpResultType = "0" Then 'input
                txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
            End If
        Catch ea As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABRESULT.SelectAll()
            Return
        End Try
    End Sub
End Class
