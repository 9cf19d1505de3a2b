''' <summary>
''' Lets the user tick lab tests from the active lab price list and hands their codes back through
''' variables declared outside this class. Every way of filtering the list (the three type radio
''' buttons, the group combo, the lab-type combo and the letter buttons) runs a query on l_labprice
''' and passes the result to DisplayDataLAB. DisplayDataLAB clears and rebuilds ListView1, so any
''' ticks made before a reload are lost. Picking a group in cboCUP reloads the full list and then
''' ticks that group's codes. cmdRxHx_Click appends the ticked codes to gICD2, may set sLABRESULT,
''' and closes the form.
''' </summary>
Public Class frmLabSearch

    Private Sub frmLabSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsType, dsCUP As DataSet
        With ListView1
            ' The first column has no title. It holds the lab code as the item text, which is what
            ' cmdRxHx_Click and the group matching read back through SubItems(0).
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 500, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Center)
            ' The four zero-width columns keep cost, unit, result type and lab type on each row
            ' without showing them. Their order must match the order of the SubItems.Add calls in
            ' DisplayDataLAB.
            .Columns.Add("LABCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("RESULT_TYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("LAB_TYPE", 0, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ShowLab reads the radio buttons, so it runs with whatever check state the designer gives
        ' them at load time.
        Call ShowLab()

        ' SELECT_TABLE is called with a column list, a table name and a trailing clause. The GROUP
        ' BY gives one combo entry per distinct LABGROUP in l_lab_group.
        dsCUP = ClsBusiness.Lc_Business.SELECT_TABLE("LABGROUP", "l_lab_group", " GROUP BY LABGROUP")
        If dsCUP.Tables(0).Rows.Count > 0 Then
            With cboCUP
                .DataSource = dsCUP.Tables(0)
                .DisplayMember = "LABGROUP"
                .ValueMember = "LABGROUP"
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the
                ' first group is shown but its tests are not ticked until the user picks a group.
                .SelectedIndex = 0
            End With
        Else
            ' With no groups the combo is disabled. cboLabType below is left enabled and empty
            ' when its query returns nothing.
            cboCUP.Enabled = False
        End If

        dsType = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", "l_lab_type", " WHERE STATUS_AF = '1' ")
        If dsType.Tables(0).Rows.Count > 0 Then
            With cboLabType
                .DataSource = dsType.Tables(0)
                ' Shows the LABGROUP name, but the value is LABGROUP_CODE, and
                ' cboLabType_SelectionChangeCommitted compares that value against
                ' l_labprice.LABGROUP.
                .DisplayMember = "LABGROUP"
                .ValueMember = "LABGROUP_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' When sLABRESULT_COVER is "1", the result checkbox starts ticked and cannot be cleared,
        ' so saving always sets sLABRESULT to "1".
        If sLABRESULT_COVER = "1" Then
            CheckBox1.Checked = True : CheckBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes. For example, O'K\1 becomes O''K\\1. Convert.ToString turns Nothing into an empty
    ''' string, so a combo with no selection yields ''.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Replace(Convert.ToString(value), "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Loads every active price row (STATUS '1'), sorted by LAB_DESC. RadioButton1 limits it to
    ''' LABTYPE '1', RadioButton2 to LABTYPE '2', and any other state shows both types.
    ''' </summary>
    Private Sub ShowLab()
        Dim dsx As DataSet
        If RadioButton1.Checked = True Then
            dsx = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            dsx = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' ORDER BY LAB_DESC ")
        Else
            dsx = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' ORDER BY LAB_DESC ")
        End If
        ' Both branches leave the list matching the query. An empty result just clears the list,
        ' because DisplayDataLAB is skipped.
        If dsx.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(dsx)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, one item per row, in the order the query
    ''' returned. BeginUpdate holds off repainting until the loop ends. Null cells become "-", so
    ''' each item gets the same six subitems in the column order set up at load.
    ''' </summary>
    Private Sub DisplayDataLAB(ByVal ds As DataSet)
        Dim itemX As ListViewItem, I As Integer
        Dim Value As String
        Dim dr As DataRow
        Dim strGetValue() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Clearing first means itemX.Index below equals the row number I, and no item keeps
            ' its old checked state.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For I = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(I)
                Value = ""
                If Not IsDBNull(dr("LAB_CODE")) Then
                    itemX = ListView1.Items.Add(dr("LAB_CODE"))
                Else
                    itemX = ListView1.Items.Add("-")
                End If
                If Not IsDBNull(dr("LAB_DESC")) Then
                    ' A non-empty CSMBS value is appended in brackets to the description. For
                    ' example, LAB_DESC "CBC" with CSMBS "X" shows as "CBC (X)", while a null or
                    ' empty CSMBS shows plain "CBC".
                    If Not IsDBNull(dr("CSMBS")) Then
                        If dr("CSMBS") <> "" Then
                            itemX.SubItems.Add(dr("LAB_DESC") & " (" & dr("CSMBS") & ")")
                        Else
                            itemX.SubItems.Add(dr("LAB_DESC"))
                        End If
                    Else
                        itemX.SubItems.Add(dr("LAB_DESC"))
                    End If
                Else
                    itemX.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("LABPRICE")) Then
                    itemX.SubItems.Add(dr("LABPRICE"))
                Else
                    itemX.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("LABCOST")) Then
                    itemX.SubItems.Add(dr("LABCOST"))
                Else
                    itemX.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("UNIT")) Then
                    itemX.SubItems.Add(dr("UNIT"))
                Else
                    itemX.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("RESULT_TYPE")) Then
                    itemX.SubItems.Add(dr("RESULT_TYPE"))
                Else
                    itemX.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("LABTYPE")) Then
                    itemX.SubItems.Add(dr("LABTYPE"))
                Else
                    itemX.SubItems.Add("-")
                End If

                ' Rows 0, 2, 4 and so on get an ivory background, which gives alternating stripes.
                If itemX.Index Mod 2 = 0 Then
                    itemX.BackColor = Color.Ivory
                End If

                ' The colour checks run in order, so a later match wins over an earlier one. In
                ' the both-types view, LABTYPE "2" rows turn light blue even on striped rows, and
                ' a STATUS "0" row turns pink over both.
                If RadioButton3.Checked = True Then
                    If dr("LABTYPE") = "2" Then
                        itemX.BackColor = Color.LightBlue
                    End If
                End If

                If dr("STATUS") = "0" Then
                    itemX.BackColor = Color.LightPink
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure while filling the list, such as a missing column, is shown in a box
            ' titled Error002 and ends the method at that point.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

    End Sub

    ''' <summary>
    ''' Saves the selection. It walks every item in list order and joins the codes of ticked ones
    ''' with commas onto gICD2. For example, an existing "A1" plus ticked L1 and L2 gives
    ''' "A1,L1,L2". Only the items currently loaded count, because ticks on rows dropped by an
    ''' earlier filter are gone.
    ''' </summary>
    Private Sub cmdRxHx_Click(ByVal sender As System.Object,
                              ByVal e As System.EventArgs) Handles cmdRxHx.Click '' บันทึก
        Dim li As ListViewItem
        Dim sCode As String = ""
        For Each li In ListView1.Items
            If li.Checked = True Then
                sCode = li.SubItems(0).Text
                ' gICD2 is appended to rather than replaced, so codes already there from before
                ' the form opened are kept, and ticking the same code again adds it twice.
                If gICD2 = "" Then
                    gICD2 = sCode
                Else
                    gICD2 = gICD2 & "," & sCode
                End If
            End If
        Next
        ' sLABRESULT is only ever set to "1" here. An unticked box leaves it at whatever value it
        ' had before.
        If CheckBox1.Checked = True Then
            sLABRESULT = "1"
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows all active tests of both types and ticks the ones listed for the chosen group in
    ''' l_lab_group. RadioButton3 is forced on before the reload so that members of either lab type
    ''' are present to be ticked.
    ''' </summary>
    Private Sub cboCUP_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCUP.SelectionChangeCommitted
        Dim li As ListViewItem
        RadioButton3.Checked = True
        ShowLab()
        ' ShowLab has already rebuilt the items unticked. This loop makes sure no earlier tick
        ' survives into the new group selection.
        For Each li In ListView1.Items
            li.Checked = False
        Next

        Dim ds As DataSet
        Dim sCode As String
        Dim lvwItem As ListViewItem
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("LABCODE", "l_lab_group", " WHERE LABGROUP = '" & SqlText(cboCUP.SelectedValue) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Each group code is compared with every list item's text, so the work grows with
            ' group size times list length. Codes with no active price row are skipped without
            ' notice.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                sCode = ds.Tables(0).Rows(i).Item("LABCODE")
                For Each lvwItem In ListView1.Items
                    If lvwItem.SubItems(0).Text = sCode Then
                        lvwItem.Checked = True
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears every tick in the current list without reloading it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim li As ListViewItem
        For Each li In ListView1.Items
            li.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Each type radio button reloads the unfiltered list for that type. Any letter or lab-type
    ''' filter is dropped, and ticks are cleared by the rebuild.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Call ShowLab()
    End Sub
    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Call ShowLab()
    End Sub
    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        Call ShowLab()
    End Sub

    ''' <summary>
    ''' Shows active tests whose LABGROUP equals the chosen lab type's LABGROUP_CODE, combined with
    ''' the same type filter the radio buttons give ShowLab.
    ''' </summary>
    Private Sub cboLabType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboLabType.SelectionChangeCommitted
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND LABGROUP = '" & SqlText(cboLabType.SelectedValue) & "' ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND LABGROUP = '" & SqlText(cboLabType.SelectedValue) & "' ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABGROUP = '" & SqlText(cboLabType.SelectedValue) & "' ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The letter buttons all follow this pattern. They keep the radio-button type filter and show
    ''' only descriptions starting with one of two letters, here A or B. Each reload rebuilds the
    ''' list, so ticks made under a previous filter are lost.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click ''AB
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'A%' OR LAB_DESC LIKE 'B%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'A%' OR LAB_DESC LIKE 'B%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'A%' OR LAB_DESC LIKE 'B%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same as the A/B button, for descriptions starting with C or D.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click ''CD
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'C%' OR LAB_DESC LIKE 'D%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'C%' OR LAB_DESC LIKE 'D%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'C%' OR LAB_DESC LIKE 'D%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for E or F. The button numbers do not follow the letter order, so go by the
    ''' handled control, not the name.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click ''EF
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'E%' OR LAB_DESC LIKE 'F%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'E%' OR LAB_DESC LIKE 'F%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'E%' OR LAB_DESC LIKE 'F%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for G or H.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click ''GH
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'G%' OR LAB_DESC LIKE 'H%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'G%' OR LAB_DESC LIKE 'H%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'G%' OR LAB_DESC LIKE 'H%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click ''IJ
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'I%' OR LAB_DESC LIKE 'J%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'I%' OR LAB_DESC LIKE 'J%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'I%' OR LAB_DESC LIKE 'J%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for K or L.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click ''KL
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'K%' OR LAB_DESC LIKE 'L%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'K%' OR LAB_DESC LIKE 'L%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'K%' OR LAB_DESC LIKE 'L%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for M or N.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click ''MN
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'M%' OR LAB_DESC LIKE 'N%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'M%' OR LAB_DESC LIKE 'N%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'M%' OR LAB_DESC LIKE 'N%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for O or P.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click ''OP
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'O%' OR LAB_DESC LIKE 'P%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'O%' OR LAB_DESC LIKE 'P%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'O%' OR LAB_DESC LIKE 'P%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for Q or R.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click ''QR
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'Q%' OR LAB_DESC LIKE 'R%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'Q%' OR LAB_DESC LIKE 'R%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'Q%' OR LAB_DESC LIKE 'R%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for S or T.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click ''ST
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'S%' OR LAB_DESC LIKE 'T%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'S%' OR LAB_DESC LIKE 'T%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'S%' OR LAB_DESC LIKE 'T%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for U or V.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click ''UV
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'U%' OR LAB_DESC LIKE 'V%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'U%' OR LAB_DESC LIKE 'V%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1'  AND (LAB_DESC LIKE 'U%' OR LAB_DESC LIKE 'V%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for W or X.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click ''WX
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'W%' OR LAB_DESC LIKE 'X%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'W%' OR LAB_DESC LIKE 'X%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'W%' OR LAB_DESC LIKE 'X%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for Y or Z.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click ''YZ
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC LIKE 'Y%' OR LAB_DESC LIKE 'Z%') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC LIKE 'Y%' OR LAB_DESC LIKE 'Z%') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC LIKE 'Y%' OR LAB_DESC LIKE 'Z%') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Shows descriptions whose first character is not in the A-to-z character range, which covers
    ''' entries that start with Thai text, digits or other symbols. It uses the database's REGEXP
    ''' operator instead of LIKE, with the same type filter as the other letter buttons.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click ''ก ถึง ฮ
        Dim ds As DataSet
        If RadioButton1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '1' AND (LAB_DESC NOT REGEXP '^[A-z]') ORDER BY  LAB_DESC ")
        ElseIf RadioButton2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND LABTYPE = '2' AND (LAB_DESC NOT REGEXP '^[A-z]') ORDER BY LAB_DESC ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_labprice ", " WHERE STATUS = '1' AND (LAB_DESC NOT REGEXP '^[A-z]') ORDER BY LAB_DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayDataLAB(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

End Class
