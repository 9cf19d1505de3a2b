Public Class frmICD10Select
    ''' <summary>
    ''' Load sets these as opposite flags from vICD10TH, so exactly one of the pair holds "1".
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    ''' <summary>
    ''' Extra WHERE fragment that showdata appends. It starts empty, so every letter shows, and each
    ''' letter button overwrites it rather than adding to it.
    ''' </summary>
    Private tmpSQL As String = ""

    Private Sub frmICD10Select_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If

        ' Column order fixes the subitem order that DisplayDataPdx must follow: 0 code, 1 VALID, 2
        ' Thai text, 3 English text, then sex and the three age limits. Zero-width columns stay in
        ' each item but are hidden.
        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            ' Only one description column gets a width. With vICD10TH = "1" the Thai text shows
            ' and the English one is hidden; otherwise it is the reverse.
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 550, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 550, HorizontalAlignment.Left)
            End If
            .Columns.Add("เพศ ", 50, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 40, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 40, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 40, HorizontalAlignment.Center)
        End With

        ListView5.View = View.Details
        ListView5.GridLines = True
        ' The columns must exist before showdata fills items, so this call comes after the header
        ' setup.
        showdata()

        ' These five buttons set the U, V, W, X and Y filters. In this mode the query already
        ' excludes V to Y.
        If sPDx Then

            Button12.Enabled = False
            Button15.Enabled = False
            Button13.Enabled = False
            Button14.Enabled = False
            Button11.Enabled = False

        End If

    End Sub

    Private Sub showdata()

        Dim ds As DataSet

        ' The inner join lists only codes that have a row in l_icd10_count, so a code with no
        ' count from Button3 never appears. AMOUNT+0 sorts by numeric value: compared as text '12'
        ' would come after '9', but as numbers 12 comes first in this descending order.
        If sPDx Then
            ' V, W, X and Y codes are excluded here before tmpSQL is applied, so picking one of
            ' those letters would return nothing.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
                           "a.CODE,a.VALID,a.DESC_THAI,a.DESC_ENG,a.SEX,a.AGEMIN,a.AGEMAX,a.AGEDMIN,a.STATUS", _
                            "l_icd10 a JOIN l_icd10_count b ON(a.CODE = b.CODE) ", " WHERE VALID = 'T' AND USED = '1' AND STATUS = '1' AND (a.CODE NOT LIKE 'V%' AND a.CODE NOT LIKE 'W%' AND a.CODE NOT LIKE 'X%' AND a.CODE NOT LIKE 'Y%') " & tmpSQL & " ORDER BY AMOUNT+0 DESC")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE( _
                           "a.CODE,a.VALID,a.DESC_THAI,a.DESC_ENG,a.SEX,a.AGEMIN,a.AGEMAX,a.AGEDMIN,a.STATUS", _
                            "l_icd10 a JOIN l_icd10_count b ON(a.CODE = b.CODE) ", " WHERE VALID = 'T' AND USED = '1' AND STATUS = '1' " & tmpSQL & "  ORDER BY AMOUNT+0 DESC")
        End If

        ' An empty result still clears the list, so a letter with no matching codes shows a blank
        ' view instead of the previous letter's rows.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataPdx(ds)
        Else
            ListView5.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView5 from the first table of ds, one item per row in query order. Any null field
    ''' shows as "-", so every item has one subitem per column.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Dim strsItemCollection As String() = Nothing

        Cursor.Current = Cursors.WaitCursor
        Try
            ListView5.Items.Clear()
            ' BeginUpdate holds off redrawing for each added row until EndUpdate.
            ListView5.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim drRow As DataRow = ds.Tables(0).Rows(i)
                Dim item As ListViewItem

                If Not IsDBNull(drRow.Item("CODE")) Then
                    item = ListView5.Items.Add(drRow.Item("CODE"))
                Else
                    item = ListView5.Items.Add("-")
                End If

                If Not IsDBNull(drRow.Item("VALID")) Then
                    item.SubItems.Add(drRow.Item("VALID"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drRow.Item("DESC_THAI")) Then
                    item.SubItems.Add(drRow.Item("DESC_THAI"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drRow.Item("DESC_ENG")) Then
                    item.SubItems.Add(drRow.Item("DESC_ENG"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drRow.Item("SEX")) Then
                    item.SubItems.Add(drRow.Item("SEX"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drRow.Item("AGEMIN")) Then
                    item.SubItems.Add(drRow.Item("AGEMIN"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drRow.Item("AGEMAX")) Then
                    item.SubItems.Add(drRow.Item("AGEMAX"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(drRow.Item("AGEDMIN")) Then
                    item.SubItems.Add(drRow.Item("AGEDMIN"))
                Else
                    item.SubItems.Add("-")
                End If

                ' Even indexes 0, 2, 4 get an ivory stripe. The STATUS test runs after it, so a
                ' row with STATUS "0" ends up pink even on a striped line.
                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.Ivory
                End If
                If drRow.Item("STATUS") = "0" Then
                    item.BackColor = Color.LightPink
                End If

            Next
            ListView5.EndUpdate()

        Catch ex As Exception

            ' Shows the exception text and stops filling; rows added before the failure stay in
            ' the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Copies the first-column code of the selected item into sDIAGCODE; when several are selected
    ''' the last one wins. The form closes on any click, even one that selects nothing, and then
    ''' sDIAGCODE keeps its earlier value.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView5.Click
        For i As Integer = 0 To ListView5.SelectedItems.Count - 1
            Dim itm As ListViewItem = ListView5.SelectedItems(i)

            sDIAGCODE = itm.SubItems(0).Text

        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds usage counts from m_diagnosis_opd. The count table is emptied first. Then every
    ''' diagnosis code used at least five times is marked USED = '1' in l_icd10 and given a count
    ''' row. A code seen only 3 times gets no row, so the join in showdata hides it.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cursor.Current = Cursors.WaitCursor

        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_icd10_count")

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,COUNT(*) AS C_COUNT", _
                                      " m_diagnosis_opd", _
                                       " GROUP BY DIAGCODE HAVING COUNT(*) >= 5")


        ' This loop only ever sets USED to '1'. A code that falls below five keeps that flag but
        ' loses its count row, so it still drops out of the list.
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim vCODE As String = ds.Tables(0).Rows(i).Item("DIAGCODE")
                ' Backslashes and single quotes are doubled so the code can sit inside the quoted
                ' SQL literals below.
                vCODE = vCODE.Replace("\", "\\").Replace("'", "''")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" l_icd10 ", " USED = '1' ", " CODE = '" & vCODE & "'")
                ' The count is written as a quoted value, which is why showdata adds zero to
                ' AMOUNT before sorting.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" l_icd10_count (CODE,AMOUNT) ", "'" & vCODE & "','" & ds.Tables(0).Rows(i).Item("C_COUNT") & "'")
            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Reloads with the current tmpSQL so the list shows the new counts under the same letter
        ' filter.
        showdata()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Each letter button follows this pattern: it replaces the filter with a prefix match on
        ' the code and reloads. Nothing in this form sets tmpSQL back to empty once a letter is
        ' chosen.
        tmpSQL = " AND a.CODE LIKE 'A%' "
        showdata()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        tmpSQL = " AND a.CODE LIKE 'B%' "
        showdata()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        tmpSQL = " AND a.CODE LIKE 'C%' "
        showdata()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        tmpSQL = " AND a.CODE LIKE 'D%' "
        showdata()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        tmpSQL = " AND a.CODE LIKE 'E%' "
        showdata()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        tmpSQL = " AND a.CODE LIKE 'F%' "
        showdata()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        tmpSQL = " AND a.CODE LIKE 'G%' "
        showdata()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        tmpSQL = " AND a.CODE LIKE 'H%' "
        showdata()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        tmpSQL = " AND a.CODE LIKE 'I%' "
        showdata()
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        tmpSQL = " AND a.CODE LIKE 'J%' "
        showdata()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        tmpSQL = " AND a.CODE LIKE 'K%' "
        showdata()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        tmpSQL = " AND a.CODE LIKE 'L%' "
        showdata()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        tmpSQL = " AND a.CODE LIKE 'M%' "
        showdata()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        tmpSQL = " AND a.CODE LIKE 'N%' "
        showdata()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        tmpSQL = " AND a.CODE LIKE 'O%' "
        showdata()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        tmpSQL = " AND a.CODE LIKE 'P%' "
        showdata()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        tmpSQL = " AND a.CODE LIKE 'Q%' "
        showdata()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        tmpSQL = " AND a.CODE LIKE 'R%' "
        showdata()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        tmpSQL = " AND a.CODE LIKE 'S%' "
        showdata()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        tmpSQL = " AND a.CODE LIKE 'T%' "
        showdata()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tmpSQL = " AND a.CODE LIKE 'U%' "
        showdata()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        tmpSQL = " AND a.CODE LIKE 'V%' "
        showdata()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        tmpSQL = " AND a.CODE LIKE 'W%' "
        showdata()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        tmpSQL = " AND a.CODE LIKE 'X%' "
        showdata()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        tmpSQL = " AND a.CODE LIKE 'Y%' "
        showdata()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Z is not in the exclusion list, so this filter returns rows in both query modes.
        tmpSQL = " AND a.CODE LIKE 'Z%' "
        showdata()
    End Sub
End Class
