''' <summary>
''' Shows how often each configured error code occurs in the records of the current file, as a list
''' and a chart. Load only sets up the list columns and starts the timer, and the single timer tick
''' runs ShowData. ShowData reads the codes for iFile, counts the matching rows for each code, and
''' fills both views. Clicking a list row hands the chosen code and iFile to frmDataError through
''' the shared variables ckErrorCode and ckFile.
''' </summary>
Public Class frmInputError

    Private Sub frmInputError_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & iFile
        With ListView1
            .Columns.Add("ERROR CODE", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("คำแนะนำ", 500, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' The tick turns the timer off after one ShowData run, so the queries happen once, after the
    ''' form has loaded.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Windows.Forms.Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()

        Dim icode As String = ""
        Dim iname As String = ""
        Dim iname_all As String = ""
        Dim n As Integer = 0
        Dim ds As DataSet
        Dim ds_item As DataSet
        Dim lvitem As ListViewItem

        Call Chart1.Series("Series1").Points.Clear()

        ds = Lc_Business.SELECT_TABLE("ERROR_CODE", "l_configcheck", " WHERE M_TABLE = '" & iFile & "'  ")

        If ds.Tables(0).Rows.Count > 0 Then
            For n = 0 To ds.Tables(0).Rows.Count - 1
                icode = CStr(ds.Tables(0).Rows(n)("ERROR_CODE"))
                ' Counts rows in "m_" & iFile for the current iFileID, leaving out STATUS_AF '8',
                ' whose CODE_ID contains the code anywhere, so code "E1" also matches "E12". SUM
                ' over zero rows gives NULL, which is why DBNull is checked below.
                ds_item = Lc_Business.SELECT_TABLE("SUM(CASE WHEN CODE_ID LIKE  '%" & icode & "%'  THEN 1 ELSE 0  END) AS N_COUNT", "m_" & iFile, " WHERE FILE_ID = '" & iFileID & "' AND STATUS_AF <> '8' ")

                If ds_item.Tables(0).Rows.Count > 0 Then
                    iname = Lc_Business.SELECT_NAME_ERRORCODE(icode)
                    iname_all = Lc_Business.SELECT_NAME_ERRORCODE_REMARK(icode)
                    If Not IsDBNull(ds_item.Tables(0).Rows(0)("N_COUNT")) Then
                        ' Only codes with a count above zero get a list row.
                        If CInt(ds_item.Tables(0).Rows(0)("N_COUNT")) > 0 Then
                            lvitem = New ListViewItem
                            lvitem.UseItemStyleForSubItems = False
                            lvitem.Text = icode
                            lvitem.SubItems.Add(CInt(ds_item.Tables(0).Rows(0)("N_COUNT")).ToString("#,##0"))
                            lvitem.SubItems.Add(iname)
                            lvitem.SubItems.Add(iname_all)
                            ListView1.Items.Add(lvitem)
                        End If
                    End If
                End If

                ' A chart point is tried for every code, so zero counts show in the chart. A NULL
                ' count makes CInt throw, and then that point is silently skipped.
                Try

                    Chart1.Series("Series1").Points.AddXY(icode, CInt(ds_item.Tables(0).Rows(0)("N_COUNT")).ToString("#,##0"))

                Catch ex As Exception
                End Try

            Next
        End If


    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Dim i As Integer
        Dim lv As ListViewItem

        ' If several rows are selected, the last one's code is kept. If none is selected,
        ' ckErrorCode keeps its old value and the form still opens.
        For i = 0 To ListView1.SelectedItems.Count - 1
            lv = ListView1.SelectedItems(i)
            ckErrorCode = lv.SubItems(0).Text
        Next
        ckFile = iFile

        Dim f As New frmDataError
        f.ShowDialog()

    End Sub
End Class
