' Lets the user build a SQL query in a text box, run it, view the result in a grid, and export the
' result to XML or Excel. On load, the combo box is filled with table names. Each button either
' edits the query text or acts on the grid's current result. The grid's DataSource, set by the run
' handler, holds the last result and is what the XML and Excel exports read. tmpSelect carries the
' last table inserted by the combo box so the next pick can remove it.
Imports Microsoft.Office.Interop
Public Class frmSQLBrowser

    Private tmpSelect As String = ""
    Private tmpSelect2 As String = ""
    Private tmpSelect3 As String = ""

    Private Sub frmSQLBrowser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.F9 Then
                Button1_Click(Button1, New EventArgs)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The label is cleared so no row count shows before a query runs.
    ''' </summary>
    Private Sub frmSQLBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = ""

        ' Each table name is prefixed with "m_" in SQL, so the combo box offers names such as
        ' m_person rather than the raw M_TABLE values.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" CONCAT('m_',M_TABLE) AS m_TABLE ", "l_table43", "ORDER BY m_TABLE")
        ' When no rows come back, the combo box stays unbound and empty.
        If dt.Tables(0).Rows.Count > 0 Then
            With ComboBox1
                .DataSource = dt.Tables(0)
                .DisplayMember = "M_TABLE"
                .ValueMember = "M_TABLE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Runs the query text exactly as typed and binds its first table to the grid. The label is
    ''' cleared first, so a failed query leaves no stale count. The label then shows the row count
    ''' with thousands separators, such as 1,234.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Label2.Text = ""
        Try
            Dim dt As DataSet = ClsBusiness.Lc_Business.SelectSQL("" & TextBox1.Text & "")
            DataGridView1.DataSource = dt.Tables(0)
            Label2.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SQL Browser Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the query to a "SELECT" line followed by a "FROM" line. The combo box handler then
    ''' fills in the table name after FROM.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox1.Text = ""
        TextBox1.Text = "SELECT"
        TextBox1.Text &= Environment.NewLine & "FROM"
        tmpSelect2 = TextBox1.Text

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    ''' <summary>
    ''' Every "FROM" in the text gets the chosen table appended. Every occurrence of the previously
    ''' chosen name is removed first. Example: from "SELECT / FROM", picking m_a gives "FROM m_a";
    ''' then picking m_b strips "m_a" to leave "FROM ", which becomes "FROM m_b ".
    ''' </summary>
    Private Sub ComboBox1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
        If tmpSelect <> "" Then
            TextBox1.Text = TextBox1.Text.ToString.Replace(tmpSelect, "")
        End If
        TextBox1.Text = TextBox1.Text.ToString.Replace("FROM", "FROM " & ComboBox1.SelectedValue)
        tmpSelect = ComboBox1.SelectedValue

        ' Focus returns to the text box with the caret at the end, so typing continues after the
        ' inserted text. The other editing buttons do the same.
        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    ''' <summary>
    ''' Switches the select list to "*". Example: "SELECT COUNT(*) FROM m_a" has COUNT(*) removed,
    ''' and then "SELECT" becomes "SELECT *". Every "*" or "COUNT(*)" and every "SELECT" in the text
    ''' is affected, including those in subqueries.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If TextBox1.ToString.Contains("SELECT *") Then
            TextBox1.Text = TextBox1.Text.ToString.Replace("*", "")
            TextBox1.Text = TextBox1.Text.ToString.Replace("SELECT", "SELECT *")
        Else
            TextBox1.Text = TextBox1.Text.ToString.Replace("COUNT(*)", "")
            TextBox1.Text = TextBox1.Text.ToString.Replace("SELECT", "SELECT *")
        End If

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    ''' <summary>
    ''' Switches the select list to COUNT(*). Example: "SELECT * FROM m_a" loses its "*", giving
    ''' "SELECT  FROM m_a", and then becomes "SELECT COUNT(*)  FROM m_a".
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If TextBox1.ToString.Contains("SELECT COUNT(*)") Then
            TextBox1.Text = TextBox1.Text.ToString.Replace("COUNT(*)", "")
            TextBox1.Text = TextBox1.Text.ToString.Replace("SELECT", "SELECT COUNT(*)")
        Else
            TextBox1.Text = TextBox1.Text.ToString.Replace("*", "")
            TextBox1.Text = TextBox1.Text.ToString.Replace("SELECT", "SELECT COUNT(*)")
        End If

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        TextBox1.Text &= Environment.NewLine & "WHERE"

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    ''' <summary>
    ''' F9 here runs the query while the text box has focus, the same as the form-level F9 handler.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Try
            If e.KeyCode = Keys.F9 Then
                Button1_Click(Button1, New EventArgs)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        TextBox1.Text &= Environment.NewLine & "GROUP BY"

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TextBox1.Text &= Environment.NewLine & "ORDER BY"

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        TextBox1.Text &= Environment.NewLine & "DESC"

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        TextBox1.Text &= Environment.NewLine & "FROM"

        TextBox1.Focus()
        TextBox1.SelectionStart = TextBox1.TextLength
    End Sub

    ''' <summary>
    ''' Expects a query to have run already, so that the grid's DataSource holds the DataTable bound
    ''' by Button1_Click. Only raw table values are written, not the decoded text that
    ''' CellFormatting shows.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim dt As DataTable
        Dim saveFD As New SaveFileDialog()

        saveFD.Filter = "xml files (*.xml)|*.xml"
        saveFD.FilterIndex = 2


        dt = New DataTable()
        If saveFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            dt = DataGridView1.DataSource
            dt.WriteXml(saveFD.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Applies only when the query text mentions m_person. Only the displayed value of the CID,
    ''' NAME and LNAME columns changes; the underlying DataTable keeps its stored values. A cell
    ''' whose Decode throws shows a fixed error text instead.
    ''' </summary>
    Private Sub dataGridView1_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If TextBox1.Text.Contains("m_person") Or TextBox1.Text.Contains("m_person") Then
            If DataGridView1.Columns(e.ColumnIndex).Name = "CID" Then
                Try
                    e.Value = ModEnCrypt.Decode(e.Value)
                Catch ex As Exception
                    e.Value = "มีข้อผิดพลาด!!!"
                End Try
            End If

            If DataGridView1.Columns(e.ColumnIndex).Name = "NAME" Then
                Try
                    e.Value = ModEnCrypt.Decode(e.Value)
                Catch ex As Exception
                    e.Value = "มีข้อผิดพลาด!!!"
                End Try
            End If

            If DataGridView1.Columns(e.ColumnIndex).Name = "LNAME" Then
                Try
                    e.Value = ModEnCrypt.Decode(e.Value)
                Catch ex As Exception
                    e.Value = "มีข้อผิดพลาด!!!"
                End Try
            End If

            ' The check before assigning avoids setting the mode again on every formatted cell.
            If DataGridView1.AutoSizeColumnsMode <> DataGridViewAutoSizeColumnsMode.AllCells Then DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        End If
    End Sub

    ''' <summary>
    ''' Opens a visible Excel workbook and copies the grid into it. Headers go in row 1, so grid row
    ''' i lands in sheet row i + 2, and grid column j lands in sheet column j + 1, because Excel
    ''' cells are 1-based.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' 99999 never equals a real column index, so a column that is absent is copied as plain
        ' text.
        Dim CIDIndex As Integer = 99999
        Dim NameIndex As Integer = 99999
        Dim LNameIndex As Integer = 99999

        Dim myExcel As Microsoft.Office.Interop.Excel.Application
        myExcel = New Microsoft.Office.Interop.Excel.Application
        myExcel.Visible = True

        Dim myBook As Microsoft.Office.Interop.Excel.Workbook
        myBook = myExcel.Workbooks.Add

        Dim MySheet As Microsoft.Office.Interop.Excel.Worksheet
        MySheet = myBook.ActiveSheet

        For j As Integer = 0 To DataGridView1.Columns.Count - 1
            MySheet.Cells(1, j + 1).Value = DataGridView1.Columns(j).HeaderText
            MySheet.Cells(1, j + 1).font.bold = True
            ' Columns are matched by HeaderText here, while CellFormatting matches by column Name.
            If DataGridView1.Columns(j).HeaderText = "CID" Then
                CIDIndex = j
            ElseIf DataGridView1.Columns(j).HeaderText = "NAME" Then
                NameIndex = j
            ElseIf DataGridView1.Columns(j).HeaderText = "LNAME" Then
                LNameIndex = j
            End If
        Next

        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            For j As Integer = 0 To DataGridView1.Columns.Count - 1

                If j = CIDIndex Then
                    ' Grid values read here are the undecoded stored values, so Decode is applied
                    ' for any table, not just m_person. The leading apostrophe makes Excel keep
                    ' CID as text, which preserves leading zeros and long digit strings.
                    MySheet.Cells(i + 2, j + 1).value = "'" & ModEnCrypt.Decode(DataGridView1.Item(j, i).Value.ToString)
                ElseIf j = NameIndex Then
                    MySheet.Cells(i + 2, j + 1).value = ModEnCrypt.Decode(DataGridView1.Item(j, i).Value.ToString)
                ElseIf j = LNameIndex Then
                    MySheet.Cells(i + 2, j + 1).value = ModEnCrypt.Decode(DataGridView1.Item(j, i).Value.ToString)
                Else
                    MySheet.Cells(i + 2, j + 1).value = DataGridView1.Item(j, i).Value.ToString
                End If
            Next
        Next

        MySheet.Columns.AutoFit()
    End Sub
End Class
