' Shows the active rehabilitation codes from l_rehabcode in a grid and lets the user pick one. On
' load the form builds three columns, fetches the rows through SELECT_TABLE and passes the DataSet
' to DisplayData, which fills the ListView. A double-click copies the chosen row's code into
' sREHAB_CODE and closes the form.
Imports ClsBusiness.Lc_Business
Partial Public Class frmRehabCode

    Private Sub frmRehabCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' สร้าง Title List View
        With Me.ListView1
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 450, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย", 450, HorizontalAlignment.Left)
        End With
        'กำหนดให้แสดงผลแบบ Detail
        Me.ListView1.View = View.Details
        ' กำหนดให้แสดงเส้น Gridline
        Me.ListView1.GridLines = True

        Dim DsMain As DataSet
        ' SELECT_TABLE takes the column list, the table name and the WHERE/ORDER BY tail as
        ' separate strings; only rows with STATUS '1' are fetched, sorted by code.
        DsMain = SELECT_TABLE("*", _
                              " l_rehabcode ", _
                               " WHERE STATUS = '1' " & _
                               "ORDER BY REHABCODE_CODE ")

        If DsMain.Tables(0).Rows.Count > 0 Then
            DisplayData(DsMain)
            ' The count uses the "#,##0" format, so 1234 rows show as "1,234".
            Me.Label16.Text = "จำนวน " & DsMain.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            Me.ListView1.Items.Clear()
            Me.Label16.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim MyLvw As Windows.Forms.ListViewItem
        Dim Arr_Str As String() = Nothing
        'Mouse Icon จะเป็นรูปนาฬิกาทราย
        Cursor.Current = Cursors.WaitCursor
        Try
            ' เคลีย List View
            Me.ListView1.Items.Clear()
            ' BeginUpdate stops repainting while rows are added, and EndUpdate below turns it back
            ' on.
            Me.ListView1.BeginUpdate()

            For ia As Integer = 0 To ds.Tables(0).Rows.Count - 1

                With ds.Tables(0).Rows(ia)

                    Dim txt_ As String = ""
                    'รหัส
                    If Not IsDBNull(.Item("REHABCODE_CODE")) Then
                        ' The code becomes the item's own text, which is SubItems(0), the cell
                        ' that the double-click handler reads back.
                        MyLvw = Me.ListView1.Items.Add(.Item("REHABCODE_CODE"))
                    Else
                        ' A null field shows as "-", so every row still has three cells that line
                        ' up with the columns.
                        MyLvw = Me.ListView1.Items.Add("-")
                    End If
                    If Not IsDBNull(.Item("REHABCODE_DESC_T")) Then
                        MyLvw.SubItems.Add(.Item("REHABCODE_DESC_T"))
                    Else
                        MyLvw.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("REHABCODE_DESC_E")) Then
                        MyLvw.SubItems.Add(.Item("REHABCODE_DESC_E"))
                    Else
                        MyLvw.SubItems.Add("-")
                    End If

                    'ความต่างของ record
                    If MyLvw.Index Mod 2 = 0 Then MyLvw.BackColor = Color.Ivory

                    ' This check runs after the ivory striping, so pink replaces ivory on an even
                    ' row with STATUS "0".
                    If .Item("STATUS") = "0" Then MyLvw.BackColor = Color.LightPink

                End With

            Next

            Me.ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

        ' When several items are selected, each one overwrites sREHAB_CODE, so the last one wins.
        ' When none are selected, the value stays unchanged and the form still closes.
        For i As Integer = 0 To Me.ListView1.SelectedItems.Count - 1
            With Me.ListView1.SelectedItems(i)
                sREHAB_CODE = .SubItems(0).Text
            End With

        Next

        Me.Close()

    End Sub

End Class
