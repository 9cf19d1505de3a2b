' Lists the active saved SQL reports, runs the stored SQL of whichever report the user clicks, and
' shows the result in a grid. From the grid, the result can be written to an XML file or copied
' into a new Excel workbook. Load sets up the list and starts a timer whose first tick fills it,
' and the search box refilters the list by report name. The clicked report's SQL is kept in
' tmpSQL, which the grid's cell formatting checks to decide whether the CID, NAME and LNAME cells
' go through Decode.
Imports System.Data.SqlClient
Public Class frmReportSQL
    ''' <summary>
    ''' tmpROWID holds the ROWID of the last clicked report, and tmpSQL holds that report's
    ''' REPORT_SQL text, which the cell formatting handler reads.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpSQL As String = ""
    Private Sub frmReportSQL_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' The ROWID column has zero width, so it is hidden but still carried as the item's
            ' text, which the click handler reads back.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 350, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details

        ListView1.GridLines = True

        ' Filling is left to the timer, so the load handler returns before the database query
        ' runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        ShowData()
        ' Disabling the timer after its first tick makes ShowData run just once; the interval set
        ' above has no effect after that.
        Timer1.Enabled = False
    End Sub


    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        ' Only rows with STATUS_AF = '1' are listed, sorted by name; an empty result clears the
        ' list instead of calling DisplayData.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " l_sql_report ", " WHERE STATUS_AF = '1' ORDER BY REPORT_NAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim drPerson() As String = Nothing
        Dim dr As DataRow
        Dim itm As ListViewItem
        Dim i_item As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds back redrawing until EndUpdate is called after the loop.
            ListView1.BeginUpdate()

            ' Each row becomes an item whose text is the ROWID, followed by a 1-based sequence
            ' number and the report name. Items at an even index are tinted, so with three rows
            ' the first and third (index 0 and 2, numbered 1 and 3) are MintCream.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                i_item = (i + 1)

                itm = ListView1.Items.Add(dr.Item("ROWID"))
                itm.SubItems.Add(i_item)
                itm.SubItems.Add(dr.Item("REPORT_NAME"))
                If itm.Index Mod 2 = 0 Then
                    itm.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click

        ' With several items selected, the loop leaves tmpROWID at the last one; with none
        ' selected, it keeps the previous value.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1 Step 1
            Dim ctl As ListViewItem
            ctl = ListView1.SelectedItems(i)
            tmpROWID = ctl.SubItems(0).Text
        Next

        Cursor.Current = Cursors.WaitCursor
        ' Backslashes and single quotes are doubled before the ROWID is placed between quotes, so
        ' a value like ab'c becomes ab''c.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " l_sql_report ", " WHERE ROWID = '" & tmpROWID.Replace("\", "\\").Replace("'", "''") & "'  ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' The SQL is stored before it runs, so CellFormatting can test it while the grid
            ' binds.
            tmpSQL = ds.Tables(0).Rows(0).Item("REPORT_SQL")
            Try
                ' The stored SQL is run as given and only its first table is bound; any error
                ' shows a message and leaves the method.
                Dim DsBrws As DataSet = Lc_Business.SelectSQL("" & tmpSQL & "")
                DataGridView1.DataSource = DsBrws.Tables(0)
            Catch ex As Exception
                MessageBox.Show("SQL Browser Error", ex.Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "xml files (*.xml)|*.xml"
        sfd.FilterIndex = 2

        Dim dt As New DataTable()

        If sfd.ShowDialog() = DialogResult.OK Then
            ' A report must have been loaded first, since the grid's DataSource is cast straight
            ' to a DataTable.
            dt = CType(DataGridView1.DataSource, DataTable)
            dt.WriteXml(sfd.FileName)
        End If
    End Sub

    Private Sub dataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Only results whose SQL mentions m_person have their CID, NAME and LNAME cells passed
        ' through Decode. A value that cannot be cast or decoded is replaced by a fixed error
        ' text, so the grid keeps drawing.
        If tmpSQL.Contains("m_person") = True Or tmpSQL.Contains("m_person") = True Then
            If Me.DataGridView1.Columns(e.ColumnIndex).Name = "CID" Then
                Try
                    e.Value = Decode(CType(e.Value, String))
                Catch ex As Exception
                    e.Value = "มีข้อผิดพลาด!!!"
                End Try
            End If

            If Me.DataGridView1.Columns(e.ColumnIndex).Name = "NAME" Then
                Try
                    e.Value = Decode(CType(e.Value, String))
                Catch ex As Exception
                    e.Value = "มีข้อผิดพลาด!!!"
                End Try
            End If


            If Me.DataGridView1.Columns(e.ColumnIndex).Name = "LNAME" Then
                Try
                    e.Value = Decode(CType(e.Value, String))
                Catch ex As Exception
                    e.Value = "มีข้อผิดพลาด!!!"
                End Try
            End If
            ' Sizing formats the cells again; Mono re-sizes on every set, so it is set only once.
            If Me.DataGridView1.AutoSizeColumnsMode <> DataGridViewAutoSizeColumnsMode.AllCells Then Me.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' 99999 stands for "not found", so when the grid has no column with that header, no data
        ' column matches it.
        Dim tmp_CID As Integer = 99999
        Dim tmp_NAME As Integer = 99999
        Dim tmp_LNAME As Integer = 99999


        ' Create a new instance of Excel
        Dim excel As New Microsoft.Office.Interop.Excel.Application
        ' Make it visible
        excel.Visible = True
        ' Add a workbook
        Dim worksheet As Microsoft.Office.Interop.Excel.Workbook = excel.Workbooks.Add
        Dim worksheet1 As Microsoft.Office.Interop.Excel.Worksheet = worksheet.ActiveSheet

        ' Write the headers
        For i = 0 To DataGridView1.Columns.Count - 1
            worksheet1.Cells(1, i + 1).Value = DataGridView1.Columns(i).HeaderText
            worksheet1.Cells(1, i + 1).font.bold = True
            ' Columns are found here by header text, not by whether tmpSQL mentions m_person.
            If DataGridView1.Columns(i).HeaderText = "CID" Then
                tmp_CID = i
            ElseIf DataGridView1.Columns(i).HeaderText = "NAME" Then
                tmp_NAME = i
            ElseIf DataGridView1.Columns(i).HeaderText = "LNAME" Then
                tmp_LNAME = i
            End If
        Next

        ' Excel cells are 1-based and row 1 holds the headers, so grid cell (row 0, column 2) goes
        ' to sheet cell (2, 3).
        For i = 0 To DataGridView1.Rows.Count - 1
            For j = 0 To DataGridView1.Columns.Count - 1

                If j = tmp_CID Then
                    ' The leading apostrophe makes Excel keep the decoded CID as text.
                    worksheet1.Cells(i + 2, j + 1).value = "'" & Decode(DataGridView1.Item(j, i).Value.ToString())
                Else

                    If j = tmp_NAME Then
                        worksheet1.Cells(i + 2, j + 1).value = Decode(DataGridView1.Item(j, i).Value.ToString())
                    Else
                        If j = tmp_LNAME Then
                            worksheet1.Cells(i + 2, j + 1).value = Decode(DataGridView1.Item(j, i).Value.ToString())
                        Else
                            worksheet1.Cells(i + 2, j + 1).value = DataGridView1.Item(j, i).Value.ToString()
                        End If
                    End If

                End If
            Next
        Next

        worksheet1.Columns.AutoFit()

    End Sub
    ''' <summary>
    ''' Releases the COM wrapper for obj; a failure is reported in a message box, and a garbage
    ''' collection is forced either way.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
            MessageBox.Show("Exception Occured while releasing object " + ex.ToString())
        Finally
            GC.Collect()
        End Try
    End Sub


    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        searchData()

    End Sub


    Private Sub searchData()

        Cursor.Current = Cursors.WaitCursor
        ' Works like ShowData with an added name filter: the text is escaped as in the click
        ' handler and wrapped in % wildcards, so an empty box gives LIKE '%%' and lists every
        ' active report.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", " l_sql_report ", " WHERE STATUS_AF = '1' AND REPORT_NAME LIKE '%" & txtSearch.Text.Replace("\", "\\").Replace("'", "''") & "%'   ORDER BY REPORT_NAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default


    End Sub


    Private Sub txtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSearch.KeyDown
        Try
            ' Pressing Enter runs the search through the button handler; any exception is
            ' discarded.
            If e.KeyCode = Keys.Enter Then
                Me.cmdSearch_Click(Me.cmdSearch, New EventArgs())
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
