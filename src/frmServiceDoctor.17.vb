' Turns a comma-separated list of procedure codes into rows of the procedure list ListView3, and
' searches the lab price list by code or by description into ListView11. Each procedure code is
' looked up in the procedure price table joined with ICD-9. The text boxes txtCHARGEITEM,
' txtSERVICECOST and txtDENTAL carry the looked-up values into the new row and into the dental
' check, so they act as state shared between those steps. The lab key handlers run prefix searches
' and pass the DataSet to DisplayDataLAB, which rebuilds the lab list.
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    Private Sub LoadValidateResult2(ByVal strVal As String)
        ' Patient ID, service date and full name are copied into shared fields first. An empty
        ' strVal returns before pPID is cleared at the end, so in that case pPID keeps the patient
        ' ID.
        pPID = txtPID.Text
        sDATE_SERV = txtDATE_SERV.Text
        sName = txtName.Text & " " & txtLName.Text
        Try
            If strVal = "" Then
                Return
            End If
            'ป้องกันค่าซ้ำ ที่มากการ Search ตำแหน่ง ตอบ ใน text ที่ b_Name Double Click
            Dim stArray As String() = Nothing
            Dim stArray2 As String
            ' For example, "1234, 5678" gives "1234" and " 5678". The query trims each code, but
            ' the row text and the duplicate check use the untrimmed piece, so " 5678" is stored
            ' with its leading space.
            stArray = strVal.Split(","c)
            For Each stArray2 In stArray
                ' When the list is empty there is no duplicate check, and the row is added even if
                ' the lookup found nothing. In that case the charge item, cost and dental columns
                ' take whatever the text boxes already held.
                If ListView3.Items.Count = 0 Then
                    Dim lvi As ListViewItem
                    Dim i As Integer
                    lvi = New ListViewItem

                    'ถ้าเพิ่มรายการครั้งแรก

                    Dim ds As DataSet
                    ' Only codes marked valid in ICD-9 with an active price entry (status '1')
                    ' match. Only the first row is used.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(stArray2)) & "' AND A.STATUS = '1' ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        txtCHARGEITEM.Text = ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString()
                        txtSERVICECOST.Text = ds.Tables(0).Rows(0).Item("SERVICECOST").ToString()
                        txtDENTAL.Text = ds.Tables(0).Rows(0).Item("DENTAL").ToString()
                    End If

                    lvi.UseItemStyleForSubItems = False
                    ' Columns in order: code, ICD-9 name, quantity 1, price, 0.00, service cost,
                    ' provider code, provider name, charge item, dental flag.
                    lvi.Text = stArray2
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9(stArray2, vICD9TH))
                    lvi.SubItems.Add("1")
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(stArray2))
                    lvi.SubItems.Add("0.00")
                    lvi.SubItems.Add(txtSERVICECOST.Text)
                    lvi.SubItems.Add(gProvider)
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(gProvider))
                    lvi.SubItems.Add(txtCHARGEITEM.Text)
                    lvi.SubItems.Add(txtDENTAL.Text)

                    ListView3.Items.Add(lvi)
                    ' Only the new item is tinted: an even index gets Honeydew, so the first,
                    ' third and later odd-numbered rows are shaded. The loop counter is not used,
                    ' so each pass repeats the same assignments.
                    For i = 0 To ListView3.Items.Count - 1
                        If lvi.Index Mod 2 = 0 Then
                            lvi.BackColor = Color.Honeydew
                            ' UseItemStyleForSubItems is False, so each subitem needs its own
                            ' colour. Subitems 0 to 8 are set, and the dental column (subitem 9)
                            ' keeps the default background.
                            lvi.SubItems(0).BackColor = Color.Honeydew
                            lvi.SubItems(1).BackColor = Color.Honeydew
                            lvi.SubItems(2).BackColor = Color.Honeydew
                            lvi.SubItems(3).BackColor = Color.Honeydew
                            lvi.SubItems(4).BackColor = Color.Honeydew
                            lvi.SubItems(5).BackColor = Color.Honeydew
                            lvi.SubItems(6).BackColor = Color.Honeydew
                            lvi.SubItems(7).BackColor = Color.Honeydew
                            lvi.SubItems(8).BackColor = Color.Honeydew

                        End If
                    Next

                    ' sPROCEDURE holds the current code only while the modal dental dialog may be
                    ' open, and it is cleared right after.
                    sPROCEDURE = stArray2 'i ADDED FOR DETECT THAT FORM whether open if dental
                    ' Charge item "13" opens frmDental modally, which pauses the loop until the
                    ' dialog closes. With several such codes, one dialog opens per code.
                    If txtCHARGEITEM.Text = "13" Then
                        Dim dg As New frmDental
                        dg.ShowDialog()
                    End If
                    sPROCEDURE = ""
                Else
                    'ตรวจสอบก่อนเพิ่ม
                    For intCount As Integer = 0 To ListView3.Items.Count - 1

                        ' This is an exact, case-sensitive text match against the code column. A
                        ' match blanks the code instead of skipping it, so the rest of this pass
                        ' still runs with a blank code.
                        If ListView3.Items(intCount).Text = stArray2 Then
                            stArray2 = "" 'CODE ซ้ำ ตัดออก
                        End If

                    Next

                    Dim lvi As ListViewItem
                    Dim i As Integer
                    lvi = New ListViewItem

                    Dim ds As DataSet
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CODE,DESC_ENG,DESC_THA,VALIDCODE,A.STATUS,CHARGEITEM,A.DENTAL,SERVICEPRICE,SERVICECOST", "l_procedprice A JOIN l_icd9 B ON(PROCEDCODE = CODE)", " WHERE VALIDCODE = 'T' AND CODE = '" & MySqlHelper.EscapeString(Trim(stArray2)) & "' AND A.STATUS = '1' ORDER BY CODE")
                    ' In this branch a row is added only when the lookup returns a row.
                    If ds.Tables(0).Rows.Count > 0 Then
                        txtCHARGEITEM.Text = ds.Tables(0).Rows(0).Item("CHARGEITEM").ToString()
                        txtSERVICECOST.Text = ds.Tables(0).Rows(0).Item("SERVICECOST").ToString()
                        txtDENTAL.Text = ds.Tables(0).Rows(0).Item("DENTAL").ToString()

                        lvi.UseItemStyleForSubItems = False
                        lvi.Text = stArray2
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9(stArray2, vICD9TH))
                        lvi.SubItems.Add("1")
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9_PRICE(stArray2))
                        lvi.SubItems.Add("0.00")
                        lvi.SubItems.Add(txtSERVICECOST.Text)
                        lvi.SubItems.Add(gProvider)
                        lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(gProvider))
                        lvi.SubItems.Add(txtCHARGEITEM.Text)
                        lvi.SubItems.Add(txtDENTAL.Text)

                        ListView3.Items.Add(lvi)
                        For i = 0 To ListView3.Items.Count - 1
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

                            End If
                        Next
                    End If

                    sPROCEDURE = stArray2 'i ADDED FOR DETECT THAT FORM whether open if dental
                    ' The dental check reads txtCHARGEITEM even when the lookup found nothing, so
                    ' it then reflects the last successful lookup.
                    If txtCHARGEITEM.Text = "13" Then
                        Dim dg As New frmDental
                        dg.ShowDialog()
                    End If
                    sPROCEDURE = ""
                End If
            Next
        Catch ex As Exception
        End Try
        ' Any exception leaves the loop and is swallowed, so the codes after a failing one are not
        ' added and no message is shown.
        pPID = ""
    End Sub


    ''' <summary>
    ''' On Enter, a non-empty code does a prefix search on LAB_CODE over active lab prices. An empty
    ''' box moves focus to the description box txtLAB instead.
    ''' </summary>
    Private Sub txtLABCODE_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtLABCODE.Text.Length > 0 Then
                    ListView11.Visible = True
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE LIKE '" & MySqlHelper.EscapeString(txtLABCODE.Text) & "%' AND STATUS = '1' ORDER BY LAB_CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataLAB(ds)
                    Else
                        ListView11.Items.Clear()
                    End If
                Else
                    txtLAB.Select()
                End If
            End If
            ' Down moves into the result list and selects its first row. If the list is empty,
            ' Items(0) throws and the empty Catch ignores it.
            If e.KeyCode = Keys.Down Then
                ListView11.Focus()
                ListView11.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Live search as the user types, run only once the code has two or more characters. With two
    ''' or more characters, Enter therefore queries on both KeyDown and KeyUp.
    ''' </summary>
    Private Sub txtLABCODE_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLABCODE.KeyUp
        Dim ds As DataSet
        If txtLABCODE.Text.Length > 1 Then
            ListView11.Visible = True
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE LIKE '" & MySqlHelper.EscapeString(txtLABCODE.Text) & "%' AND STATUS = '1' ORDER BY LAB_CODE")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataLAB(ds)
            Else
                ListView11.Items.Clear()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView11 from the first table of ds. Each null column shows "-". Rows are shaded
    ''' by position and by status.
    ''' </summary>
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim name As String() = Nothing
        ' The wait cursor is reset only on the normal path at the end.
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dr As DataRow
            Dim lvi As ListViewItem
            ListView11.Items.Clear()
            ' BeginUpdate holds repainting until EndUpdate, so the list redraws once after all
            ' rows are added.
            ListView11.BeginUpdate()
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                If Not (IsDBNull(dr("LAB_CODE"))) Then
                    lvi = ListView11.Items.Add(dr("LAB_CODE"))
                Else
                    lvi = ListView11.Items.Add("-")
                End If

                If Not (IsDBNull(dr("LAB_DESC"))) Then
                    ' The description shows as the Thai text followed by the English text in
                    ' brackets, e.g. "X (Y)". Only LAB_DESC is tested for null.
                    lvi.SubItems.Add(dr("LAB_DESC") & " (" & dr("LAB_DESC_ENG") & ")")
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not (IsDBNull(dr("LABPRICE"))) Then
                    lvi.SubItems.Add(dr("LABPRICE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not (IsDBNull(dr("LABCOST"))) Then
                    lvi.SubItems.Add(dr("LABCOST"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not (IsDBNull(dr("UNIT"))) Then
                    lvi.SubItems.Add(dr("UNIT"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not (IsDBNull(dr("RESULT_TYPE"))) Then
                    lvi.SubItems.Add(dr("RESULT_TYPE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not (IsDBNull(dr("LABFU_CODE"))) Then
                    lvi.SubItems.Add(dr("LABFU_CODE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' Even-indexed rows get Ivory. The status check below runs after it, so LightPink
                ' wins for inactive rows. The three searches here filter STATUS = '1', so from
                ' these callers that case does not come up.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.Ivory
                End If

                If dr("STATUS") = "0" Then
                    lvi.BackColor = Color.LightPink
                End If
            Next

            ListView11.EndUpdate()

        Catch ex As Exception
            ' After the message, Exit Sub skips both EndUpdate and the cursor reset.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' On Enter, searches by prefix in either the Thai or the English description. There is no
    ''' empty-text check, so an empty box becomes LIKE '%' and lists every active lab price.
    ''' </summary>
    Private Sub txtLAB_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLAB.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                ListView11.Visible = True
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE (LAB_DESC LIKE '" & MySqlHelper.EscapeString(txtLAB.Text) & "%' or LAB_DESC_ENG LIKE '" & MySqlHelper.EscapeString(txtLAB.Text) & "%' ) AND STATUS = '1' ORDER BY LAB_CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataLAB(ds)
                Else
                    ListView11.Items.Clear()
                End If
            End If
            ' Same Down-key behaviour as the code box: it selects the first result, and an empty
            ' list throws inside the silent Catch.
            If e.KeyCode = Keys.Down Then
                ListView11.Focus()
                ListView11.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
