''' <summary>
''' Lets the user tick priced procedure codes and pick a provider, then passes both back through
''' shared variables. On load it sets up the list columns, fills the provider combo box and calls
''' showData. showData builds a filter from the checked radio button, queries the priced procedures
''' with their descriptions, and passes the rows to DisplayData to fill ListView1. Each radio button
''' click runs showData again. Saving needs a provider in txtPROVIDER, adds each ticked code to
''' gICD2, stores the provider in gProvider and closes the form, while txtPROVIDER and cboPROVIDER
''' are kept in step in both directions.
''' </summary>
Public Class frmProcedWound

    Private Sub frmProcedWound_Load(sender As Object, e As EventArgs) Handles Me.Load

        With ListView1
            .Columns.Add("รหัส", 150, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        'ให้บริการ
        Dim mDs As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If mDs.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = mDs.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If
        ' A preset vPROVIDER_ID overrides the first-row default in both controls, so the user can
        ' save without picking a provider.
        If vPROVIDER_ID <> "" Then
            cboPROVIDER.SelectedValue = vPROVIDER_ID
            txtPROVIDER.Text = vPROVIDER_ID
        End If

        showData()

    End Sub

    Private Sub showData()

        Dim mSQL As String = ""
        ' SUBSTR is 1-based, so characters 4 and 5 of PROCEDCODE are compared. For example, a code
        ' whose fourth and fifth characters are "80" passes the RadioButton1 filter.
        If RadioButton1.Checked = True Then
            mSQL = " SUBSTR(PROCEDCODE,4,2) = '80' "
        ElseIf RadioButton2.Checked = True Then
            mSQL = " SUBSTR(PROCEDCODE,4,2) = '39' "
        ElseIf RadioButton3.Checked = True Then
            mSQL = " SUBSTR(PROCEDCODE,4,2) = '11' "
        ElseIf RadioButton4.Checked = True Then
            mSQL = " SUBSTR(PROCEDCODE,4,2) = '22' "
        Else

        End If

        Dim mDs As DataSet = Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,IFNULL(CSMBS,'') AS CSMBS",
                                                      " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ",
                                                      " WHERE A.STATUS = '1' AND " & mSQL & " ORDER BY A.PROCEDCODE ")
        ' With no rows the list is cleared here, because DisplayData, which also clears it, is
        ' called only when rows exist.
        If mDs.Tables(0).Rows.Count > 0 Then
            DisplayData(mDs)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    'Function Show Data Items
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim myListM As String() = Nothing
        Dim rowx As DataRow
        Dim item As ListViewItem
        Dim mH As String = ""
        Try
            ListView1.Items.Clear()
            ' Rows are added between BeginUpdate and EndUpdate, so the list repaints once and not
            ' for every row.
            ListView1.BeginUpdate()

            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rowx = ds.Tables(0).Rows(n)
                If rowx("PROCEDCODE") <> "" Then
                    item = ListView1.Items.Add(rowx("PROCEDCODE"))
                Else
                    item = ListView1.Items.Add("")
                End If
                ' When vICD9TH is "1" the Thai description is shown, otherwise the English one. A
                ' non-empty CSMBS value is appended in parentheses, e.g. "desc (X)".
                If vICD9TH = "1" Then
                    If rowx("DESC_THA") <> "" Then
                        If rowx("CSMBS") <> "" Then
                            item.SubItems.Add(rowx("DESC_THA") & " (" & rowx("CSMBS") & ")")
                        Else
                            item.SubItems.Add(rowx("DESC_THA"))
                        End If
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    If rowx("DESC_ENG") <> "" Then
                        If rowx("CSMBS") <> "" Then
                            item.SubItems.Add(rowx("DESC_ENG") & " (" & rowx("CSMBS") & ")")
                        Else
                            item.SubItems.Add(rowx("DESC_ENG"))
                        End If
                    Else
                        item.SubItems.Add("")
                    End If
                End If
                If rowx("SERVICEPRICE") <> "" Then
                    item.SubItems.Add(rowx("SERVICEPRICE"))
                Else
                    item.SubItems.Add("")
                End If

                ' Index starts at 0, so rows 0, 2, 4 and so on get MintCream, which stripes every
                ' other row.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = System.Drawing.Color.MintCream
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        showData()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        showData()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        showData()
    End Sub

    Private Sub RadioButton4_Click(sender As Object, e As EventArgs) Handles RadioButton4.Click
        showData()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim mICD As String = ""
        For Each lvItem As ListViewItem In ListView1.Items
            If lvItem.Checked = True Then
                ' Column 0 holds the procedure code. Codes are appended after any already in
                ' gICD2, so an existing "A" plus a ticked "B" gives "A,B".
                mICD = lvItem.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = mICD
                Else
                    gICD2 = gICD2 & "," & mICD
                End If
            End If
        Next
        ' The provider is read from the text box, so a code typed there is used even when no combo
        ' item matches it.
        gProvider = txtPROVIDER.Text
        Me.Close()
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    Private Sub txtPROVIDER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                ' Enter selects the combo entry whose value equals the typed text, and the empty
                ' Catch ignores any exception from that assignment.
                cboPROVIDER.SelectedValue = Me.txtPROVIDER.Text
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
