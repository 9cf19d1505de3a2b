''' <summary>
''' Shows the valid ICD-10 codes from the l_icd10 table in ListView3 and passes the codes the user
''' checks back through shared module state. On load, the extra filter in ModVariable.gICDSQL
''' selects the rows, and DisplayData turns each row into an eight-cell list item. When Button1 is
''' clicked, each checked code is appended to ModVariable.gICD as comma-separated text, and then the
''' form closes.
''' </summary>
Public Class frmICD10Guideline2

    Private Sub frmICD10Guideline2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With ListView3
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            ' A width of zero hides the VALID column, but a cell is still added for it, so the
            ' cells that follow stay lined up with their columns.
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 600, HorizontalAlignment.Left)
            .Columns.Add("คำอธิบาย(ENG) ", 300, HorizontalAlignment.Left)
            .Columns.Add("เพศ ", 80, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 80, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 80, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 80, HorizontalAlignment.Center)
        End With

        Me.ListView3.View = View.Details
        Me.ListView3.GridLines = True

        ' The text " AND VALID = 'T'" is appended to gICDSQL, so gICDSQL must hold a condition
        ' that an AND clause can extend.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(" l_icd10 ", ModVariable.gICDSQL & " AND VALID = 'T'")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ' When no rows come back, any existing items are removed, so the list is left empty.
            Me.ListView3.Items.Clear()
        End If
    End Sub


    Private Sub DisplayData(ByVal ds As DataSet)
        Dim m_ListViewItem As ListViewItem = Nothing
        Try
            Dim dr As DataRow
            Cursor.Current = Cursors.WaitCursor

            With ListView3
                ' BeginUpdate stops the list from repainting until EndUpdate, after every row has
                ' been added.
                .Items.Clear()
                .BeginUpdate()
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows(i)

                    ' A null field is shown as "-", so each item always gets eight cells; the
                    ' order of the Add calls must match the order of the Columns.Add calls in the
                    ' Load handler.
                    If Not IsDBNull(dr("CODE")) Then

                        m_ListViewItem = Me.ListView3.Items.Add(dr("CODE"))
                    Else
                        m_ListViewItem = Me.ListView3.Items.Add("-")
                    End If

                    If Not IsDBNull(dr("VALID")) Then
                        m_ListViewItem.SubItems.Add(dr("VALID"))
                    Else
                        m_ListViewItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("DESC_THAI")) Then
                        m_ListViewItem.SubItems.Add(dr("DESC_THAI"))
                    Else
                        m_ListViewItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("DESC_ENG")) Then
                        m_ListViewItem.SubItems.Add(dr("DESC_ENG"))
                    Else
                        m_ListViewItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("SEX")) Then
                        m_ListViewItem.SubItems.Add(dr("SEX"))
                    Else
                        m_ListViewItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("AGEMIN")) Then
                        m_ListViewItem.SubItems.Add(dr("AGEMIN"))
                    Else
                        m_ListViewItem.SubItems.Add("-")
                    End If

                    If Not IsDBNull(dr("AGEMAX")) Then
                        m_ListViewItem.SubItems.Add(dr("AGEMAX"))
                    Else
                        m_ListViewItem.SubItems.Add("-")
                    End If


                    If Not IsDBNull(dr("AGEDMIN")) Then
                        m_ListViewItem.SubItems.Add(dr("AGEDMIN"))
                    Else
                        m_ListViewItem.SubItems.Add("-")
                    End If

                    ' Rows at even indexes (0, 2, 4 and so on) get an ivory background, which
                    ' gives alternating row shading.
                    If (m_ListViewItem.Index Mod 2 = 0) Then
                        m_ListViewItem.BackColor = Color.Ivory
                    End If
                    ' This check runs after the shading, so a STATUS of "0" turns the row light
                    ' pink even on an even row.
                    If dr("STATUS") = "0" Then
                        m_ListViewItem.BackColor = Color.LightPink
                    End If


                Next
                .EndUpdate()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ICD As String = ""
        Try
            ' Codes are appended, not replaced: if gICD is "X" and items A00 and B01 are checked,
            ' gICD becomes "X,A00,B01". SubItems(0) is the code column.
            For Each lvItem As ListViewItem In ListView3.Items
                If lvItem.Checked Then
                    ICD = lvItem.SubItems(0).Text
                    If ModVariable.gICD = "" Then
                        ModVariable.gICD = ICD
                    Else
                        ModVariable.gICD = ModVariable.gICD & "," & ICD
                    End If
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' The form closes whether or not an error was shown.
        Me.Close()
    End Sub
End Class
