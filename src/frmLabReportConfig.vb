''' <summary>
''' Maps lab report entries to lab price codes. On load, the list gets three columns, the combo is
''' filled from l_labprice, and ShowData reads the joined report rows, which DisplayData draws into
''' the list. Clicking a row puts its LAB into lblLab, and committing a combo choice puts that code
''' into lblLAB_CODE. cmdDel then writes the code into the matching l_lab_report row, clears both
''' labels and reloads the list.
''' </summary>
Public Class frmLabReportConfig

    Private Sub frmLabReportConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With ListView1
            .Columns.Add("การตรวจ", 100, HorizontalAlignment.Left)
            .Columns.Add("รหัสที่ใช้", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_CODE,LAB_DESC", "l_labprice", "ORDER BY LAB_CODE")

        ' The combo is bound only when l_labprice has rows; otherwise it stays empty and
        ' lblLAB_CODE cannot be set through it.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboOCCUPATION_OLD
                .DataSource = ds.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_CODE"
                .SelectedIndex = 0
            End With

        End If

        ShowData()
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet

        ' The left join keeps report entries that have no matching price row. IFNULL turns their
        ' missing code into an empty string, but LAB_DESC can still be null, so DisplayData checks
        ' it.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("LAB,IFNULL(A.LAB_CODE,'') AS LABCODE,LAB_DESC", "l_lab_report A LEFT JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE) ", " ORDER BY LAB ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim RowArray As String() = Nothing
        Dim Row As DataRow

        Dim LItem As ListViewItem
        Dim ListStr As String = ""

        Dim idstr As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For r As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(r)

                If Row("LAB") <> "" Then
                    LItem = ListView1.Items.Add(Row("LAB"))
                Else
                    LItem = ListView1.Items.Add("")
                End If

                If Not IsDBNull(Row("LABCODE")) Then
                    LItem.SubItems.Add(Row("LABCODE"))
                Else
                    LItem.SubItems.Add("")
                End If

                If Not IsDBNull(Row("LAB_DESC")) Then
                    LItem.SubItems.Add(Row("LAB_DESC"))
                Else
                    LItem.SubItems.Add("")
                End If


                ' Even-indexed items (0, 2, 4…) get a light stripe.
                If (LItem.Index Mod 2 = 0) Then
                    LItem.BackColor = Color.MintCream
                End If

                ' Any row with a non-empty description, meaning its code matched a price row, is
                ' repainted to stand out over the stripe.
                If Not IsDBNull(Row("LAB_DESC")) Then
                    If Row("LAB_DESC") <> "" Then
                        LItem.BackColor = Color.GreenYellow
                    End If
                End If

            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer
        Dim Litem As ListViewItem

        ' With several items selected, lblLab ends up holding the last one's LAB.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Litem = ListView1.SelectedItems.Item(i)
            lblLab.Text = Litem.SubItems(0).Text
        Next
    End Sub

    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        ' Underscores are stripped before the empty check, so a label holding only underscores
        ' counts as no selection.
        If lblLab.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดรายการ LAB ที่ต้องการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        ' Backslashes and single quotes are doubled so both values can sit inside quoted SQL
        ' literals.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_lab_report", "LAB_CODE = '" & lblLAB_CODE.Text.Replace("\", "\\").Replace("'", "''") & "'", "LAB = '" & lblLab.Text.Replace("\", "\\").Replace("'", "''") & "'")
        lblLab.Text = ""
        lblLAB_CODE.Text = ""

        ShowData()
    End Sub

    Private Sub cboOCCUPATION_OLD_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOCCUPATION_OLD.SelectionChangeCommitted
        ' SelectedValue is LAB_CODE because that column is the combo's ValueMember.
        lblLAB_CODE.Text = cboOCCUPATION_OLD.SelectedValue
    End Sub
End Class
