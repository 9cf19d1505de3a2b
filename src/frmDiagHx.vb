' Shows a patient's past service visits and, for a chosen visit, the diagnosis codes recorded for
' it, so the user can tick codes and hand them back. Load sets up both lists and calls ShowData
' when pPID is set. ShowData fills ListView1 through DisplayData. Clicking a visit stores its SEQ
' in tmpSEQ and loads that visit's diagnoses into ListView2 through DisplayDataView2. cmdRxHx then
' copies tmpSEQ into hxSEQ, adds the checked codes to gICD2 and closes the form; the button is
' enabled only when the visit query returned rows.
Imports System.Data.OleDb
Imports System.Data.Common
Public Class frmDiagHx
    ''' <summary>
    ''' SEQ of the most recently clicked visit. ListView1_Click sets it and cmdRxHx_Click reads it.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' icdTHAI is passed to SELECT_NAME_ICD10 to pick the description language; Load always sets
    ''' icdTHAI2 to the opposite value.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    Private Sub frmDiagHx_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Any vICD10TH value other than "1" leaves icdTHAI at "0".
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If
        cmdRxHx.Enabled = False

        With ListView1
            ' A zero width hides the SEQ column, but its text stays in SubItems(0), where
            ' ListView1_Click reads it.
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 450, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            ' The hidden raw DIAGTYPE sits beside the visible "code : name" column.
            .Columns.Add("DIAGTYPE", 0, HorizontalAlignment.Center)
            .Columns.Add("ประเภทการวินิจฉัย", 140, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 500, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        If pPID <> "" Then
            ShowData()
        End If
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a single-quoted SQL literal;
    ''' for example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function
    Private Sub ShowData()
        ' Newest visits come first and status '8' is excluded. The LEFT JOIN keeps visits whose
        ' PDX has no l_icd10 match, and DisplayData checks PDX for DBNull.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_service LEFT JOIN l_icd10 ON(PDX = CODE) ", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC,TIME_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdRxHx.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdRxHx.Enabled = False
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim item() As String = Nothing
        Dim buf As DataRow
        Dim lvi As ListViewItem
        Dim ss As String = ""

        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                buf = ds.Tables(0).Rows(i)
                If buf("SEQ") <> "" Then
                    lvi = ListView1.Items.Add(buf("SEQ"))
                Else
                    lvi = ListView1.Items.Add("")
                End If
                If buf("DATE_SERV") <> "" Then
                    ' DATE_SERV is read as yyyyMMdd. The first four characters plus 543 is numeric
                    ' addition, then the result is joined to MMdd, so "20240315" becomes
                    ' "25670315" before parsing and formatting as "d MMM yyyy".
                    lvi.SubItems.Add(DateTime.ParseExact((buf("DATE_SERV").ToString.Substring(0, 4) + 543) & buf("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If
                If IsDBNull(buf("PDX")) = False Then
                    If vICD10TH = "1" Then
                        lvi.SubItems.Add(buf("PDX") & " " & buf("DESC_THAI"))
                    Else
                        lvi.SubItems.Add(buf("PDX") & " " & buf("DESC_ENG"))
                    End If

                Else
                    lvi.SubItems.Add("")
                End If
                ' Even-indexed rows get a stripe.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                ' A STATUS_AF of "0" overrides the stripe with orange, because this assignment
                ' comes last.
                If buf("STATUS_AF") = "0" Then
                    lvi.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Dim Li As ListViewItem
        ' With several rows selected, the last one wins. With none selected, tmpSEQ keeps its
        ' earlier value, so the query below reloads the previous visit.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Li = ListView1.SelectedItems(i)
            tmpSEQ = Li.SubItems(0).Text
        Next
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_diagnosis_opd ", " WHERE SEQ = '" & SqlText(tmpSEQ) & "' AND PID = '" & SqlText(pPID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataView2(ds)

        Else
            ListView2.Items.Clear()
        End If
    End Sub
    Private Sub DisplayDataView2(ByVal ds As DataSet)
        Dim item() As String = Nothing
        Dim buf As DataRow
        Dim lvi As ListViewItem
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                buf = ds.Tables(0).Rows(i)
                Dim ss As String = ""

                If IsDBNull(buf("DIAGCODE")) = False Then
                    lvi = ListView2.Items.Add(buf("DIAGCODE"))
                Else
                    lvi = ListView2.Items.Add("-")
                End If
                ' The hidden column gets the raw type, and the visible one pairs it with its
                ' looked-up name.
                If IsDBNull(buf("DIAGTYPE")) = False Then
                    lvi.SubItems.Add(buf("DIAGTYPE"))
                    lvi.SubItems.Add(buf("DIAGTYPE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(buf("DIAGTYPE")))
                Else
                    lvi.SubItems.Add("-")
                    lvi.SubItems.Add("-")
                End If
                If IsDBNull(buf("DIAGCODE")) = False Then
                    ' Each row makes a separate ICD10 name lookup in the language chosen by
                    ' icdTHAI.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD10(buf("DIAGCODE"), icdTHAI))
                Else
                    lvi.SubItems.Add("-")
                End If
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.Ivory
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub cmdRxHx_Click(sender As System.Object, e As System.EventArgs) Handles cmdRxHx.Click
        ' Checked codes are appended to gICD2 without clearing it first. Each code is
        ' single-quoted and comma-joined, so checking A09 and J00 on an empty gICD2 yields
        ' 'A09','J00'.
        hxSEQ = tmpSEQ
        Dim tmpCheck As String = ""
        For Each v As ListViewItem In ListView2.Items
            If v.Checked Then
                tmpCheck = v.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = "'" & tmpCheck & "'"
                Else
                    gICD2 = gICD2 & ",'" & tmpCheck & "'"
                End If
            End If
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets every ListView2 checkbox to match chkAll's own state.
    ''' </summary>
    Private Sub chkAll_Click(sender As System.Object, e As System.EventArgs) Handles chkAll.Click
        If chkAll.Checked = True Then
            For i = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = False
            Next
        End If
    End Sub
End Class
