' Compares table structures from two sources and shows which tables and fields differ. Load builds
' the list columns and shows the comparison already stored. Timer1 then runs a single connection
' test, and only a successful test enables cmd2. cmd2 empties four snapshot tables and refills
' them. The ClsBusiness listing goes into l_mypcu_table_data and l_mypcu_table_field, and the
' ClsBusiness4 listing goes into l_mypcu_table_master and l_mypcu_table_field_master. ShowData and
' ShowData2 join these snapshots, and DisplayData colours each table row.
Imports System.Data
Imports System.Drawing
Imports MySql.Data.MySqlClient

Public Class frmCheckTableMyHosp

    Private Sub frmCheckTableMyHosp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both status pictures start disabled; Conntest decides which one becomes active.
        Me.PictureBox2.Enabled = False
        Me.PictureBox3.Enabled = False

        Label5.Visible = False
        Label6.Visible = False
        Label6.Text = ""

        Label2.Text = ""
        With Me.ListView1
            .Columns.Add("ลำดับ", 70, HorizontalAlignment.Center)
            .Columns.Add("ชื่อตาราง", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวนฟิลด์ Master", 120, HorizontalAlignment.Right)
            .Columns.Add("จำนวนฟิลด์ Local", 120, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The connection test runs from the timer tick, so it happens after Load has returned.
        Me.Timer1.Enabled = True

        Cursor.Current = Cursors.WaitCursor
        ' Fills the list from whatever snapshot rows are left from an earlier compare, before any
        ' new data is read.
        ShowData2()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Conntest()

        Cursor.Current = Cursors.WaitCursor

        Dim Error_Text, Connection_Name As String
        Connection_Name = ""
        Error_Text = ""

        ' These settings must be assigned before getDB_Conn_db4 is called in the next block.
        Try
            'getServer
            ClsDataAccess4.G_DBIPServer4 = My.Settings.MyPcuServer
            ClsDataAccess4.G_DBPortServer4 = "3306"
            ClsDataAccess4.G_DBUserName4 = "pcu_user"
            ClsDataAccess4.G_DBPassword4 = "YOUR_PASSWORD"
            ClsDataAccess4.G_DBName4 = "his43"
      
        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True

            Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmd2.Enabled = False
            Timer1.Enabled = False
        End Try

        Try
            ' True enables cmd2; False or an exception disables cmd2 and Timer1 and shows
            ' PictureBox3 instead.
            If ClsDataAccess4.Lc_DataAcc4.getDB_Conn_db4() Then
                PictureBox2.Enabled = True
                Label2.Text = "เชื้อมต่อกับ Server ได้"
                cmd2.Enabled = True
            Else
                PictureBox2.Visible = False
                PictureBox3.Visible = True
                PictureBox3.Enabled = True
                Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
                cmd2.Enabled = False
                Timer1.Enabled = False
            End If
        Catch ex As Exception
            PictureBox2.Visible = False
            PictureBox3.Enabled = True
            PictureBox3.Visible = True
            Label2.Text = "ไม่สามารถเชื้อมต่อ Server ได้"
            cmd2.Enabled = False
            Timer1.Enabled = False
        End Try

        Cursor.Current = Cursors.Default
    End Sub
 
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Setting the interval has no effect, because the timer is disabled two lines later; each
        ' form load gives a single test.
        Timer1.Interval = 100
        Conntest()
        Timer1.Enabled = False
    End Sub
  
    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click
        Cursor.Current = Cursors.WaitCursor
        ' Label5 and Label6 report progress during the first phase. Refresh repaints them while
        ' this loop holds the UI thread.
        Label5.Visible = True
        Label5.Refresh()
        Label6.Visible = True

        ' The snapshots are emptied first. Leftover rows from a previous run would otherwise
        ' double the field counts in the comparison join.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_mypcu_table_data")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_mypcu_table_field")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_mypcu_table_master")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_mypcu_table_field_master")

        ' Column 0 of each returned row is taken as a table name.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SHOW_TABLE(" ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim a As Integer
            For a = 0 To ds.Tables(0).Rows.Count - 1
                Label6.Text = ds.Tables(0).Rows(a)(0).ToString
                Label6.Refresh()

                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_mypcu_table_data (M_TABLE)", QuoteText(ds.Tables(0).Rows(a)(0).ToString))

                Dim v_table As String = ds.Tables(0).Rows(a)(0).ToString
                Dim ds2 As DataSet = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN(v_table)
                If ds2.Tables(0).Rows.Count > 0 Then
                    Dim b As Integer
                    For b = 0 To ds2.Tables(0).Rows.Count - 1
                        ' Columns 0 to 5 of the column listing fill M_FIELD, M_TYPE, M_NULL,
                        ' M_KEY, M_DEFAULT and M_EXTRA, in that order. A DBNull default becomes an
                        ' empty string through ToString.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_mypcu_table_field (M_TABLE,M_FIELD,M_TYPE,M_NULL,M_KEY,M_DEFAULT,M_EXTRA)", QuoteText(ds.Tables(0).Rows(a)(0).ToString) & "," & QuoteText(ds2.Tables(0).Rows(b)(0).ToString) & "," & QuoteText(ds2.Tables(0).Rows(b)(1).ToString) & "," & QuoteText(ds2.Tables(0).Rows(b)(2).ToString) & "," & QuoteText(ds2.Tables(0).Rows(b)(3).ToString) & "," & QuoteText(ds2.Tables(0).Rows(b)(4).ToString) & "," & QuoteText(ds2.Tables(0).Rows(b)(5).ToString))
                    Next
                End If


            Next
        End If

        Label5.Visible = False
        Label6.Visible = False

        ' Second phase: the ClsBusiness4 tables and columns fill the master snapshots in the same
        ' way.
        Dim ds3 As DataSet = ClsBusiness4.Lc_Business4.SHOW_TABLE(" ")
        If ds3.Tables(0).Rows.Count > 0 Then
            Dim a As Integer
            For a = 0 To ds3.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_mypcu_table_master (M_TABLE)", QuoteText(ds3.Tables(0).Rows(a)(0).ToString))

                Dim v_table As String = ds3.Tables(0).Rows(a)(0).ToString
                Dim ds4 As DataSet = ClsBusiness4.Lc_Business4.SHOW_TABLE_COLUMN(v_table)
                If ds4.Tables(0).Rows.Count > 0 Then
                    Dim b As Integer
                    For b = 0 To ds4.Tables(0).Rows.Count - 1
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_mypcu_table_field_master (M_TABLE,M_FIELD,M_TYPE,M_NULL,M_KEY,M_DEFAULT,M_EXTRA)", QuoteText(ds3.Tables(0).Rows(a)(0).ToString) & "," & QuoteText(ds4.Tables(0).Rows(b)(0).ToString) & "," & QuoteText(ds4.Tables(0).Rows(b)(1).ToString) & "," & QuoteText(ds4.Tables(0).Rows(b)(2).ToString) & "," & QuoteText(ds4.Tables(0).Rows(b)(3).ToString) & "," & QuoteText(ds4.Tables(0).Rows(b)(4).ToString) & "," & QuoteText(ds4.Tables(0).Rows(b)(5).ToString))
                    Next
                End If
                ' The comparison query re-runs after each master table, so the list grows as the
                ' copy goes on.
                ShowData()
                Me.ListView1.Refresh()
            Next
        End If

        ' After the loop the list is shown again in ascending order; the in-loop ShowData sorts
        ' descending.
        ShowData2()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each master table is joined to its master fields and, by table and field name, to the
    ''' matching local fields. A_COUNT counts the master fields and B_COUNT counts those also found
    ''' locally. For example, 5 master fields with 4 matching names gives 5 and 4.
    ''' </summary>
    Private Sub ShowData()
        Dim strshow As String = ""

        If RadioButton1.Checked = True Then
            ' RadioButton1 shows every master table that has at least one field; the inner join to
            ' am drops tables with none.
            strshow = " GROUP BY a.M_TABLE ORDER BY a.M_TABLE DESC "
        ElseIf RadioButton2.Checked = True Then
            ' RadioButton2 shows only master tables that have no row in l_mypcu_table_data.
            strshow = " WHERE IFNULL(b.M_TABLE,'') = '' GROUP BY a.M_TABLE ORDER BY a.M_TABLE DESC "
        ElseIf RadioButton3.Checked = True Then
            ' RadioButton3 shows tables present on both sides whose counts differ, such as 5 and
            ' 4.
            strshow = " WHERE IFNULL(b.M_TABLE,'') <> '' GROUP BY a.M_TABLE HAVING COUNT(am.M_TABLE) <> COUNT(bm.M_TABLE) ORDER BY a.M_TABLE DESC "
        End If
 
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("a.M_TABLE AS A_TABLE,IFNULL(b.M_TABLE,'') AS B_TABLE,COUNT(am.M_TABLE) AS A_COUNT,COUNT(bm.M_TABLE) AS B_COUNT", "l_mypcu_table_master a LEFT JOIN l_mypcu_table_data b ON(a.M_TABLE = b.M_TABLE) JOIN l_mypcu_table_field_master am ON(a.M_TABLE = am.M_TABLE) LEFT JOIN l_mypcu_table_field bm ON(am.M_TABLE = bm.M_TABLE AND am.M_FIELD = bm.M_FIELD) ", "" & strshow & "")

        If ds.Tables(0).Rows.Count > 0 Then
            Me.DisplayData(ds)
            Me.Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count & " ตาราง"
        Else
            ListView1.Items.Clear()
            Me.Label30.Text = "จำนวน 0 ตาราง"
        End If
    End Sub

    ''' <summary>
    ''' Same query as ShowData, but sorted by table name in ascending order; it is used for the
    ''' final and filter-driven views.
    ''' </summary>
    Private Sub ShowData2()
        Dim strshow As String = ""

        If RadioButton1.Checked = True Then
            strshow = " GROUP BY a.M_TABLE ORDER BY a.M_TABLE  "
        ElseIf RadioButton2.Checked = True Then
            strshow = " WHERE IFNULL(b.M_TABLE,'') = '' GROUP BY a.M_TABLE ORDER BY a.M_TABLE  "
        ElseIf RadioButton3.Checked = True Then
            strshow = " WHERE IFNULL(b.M_TABLE,'') <> '' GROUP BY a.M_TABLE HAVING COUNT(am.M_TABLE) <> COUNT(bm.M_TABLE) ORDER BY a.M_TABLE "
        End If

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("a.M_TABLE AS A_TABLE,IFNULL(b.M_TABLE,'') AS B_TABLE,COUNT(am.M_TABLE) AS A_COUNT,COUNT(bm.M_TABLE) AS B_COUNT", "l_mypcu_table_master a LEFT JOIN l_mypcu_table_data b ON(a.M_TABLE = b.M_TABLE) JOIN l_mypcu_table_field_master am ON(a.M_TABLE = am.M_TABLE) LEFT JOIN l_mypcu_table_field bm ON(am.M_TABLE = bm.M_TABLE AND am.M_FIELD = bm.M_FIELD) ", " " & strshow & " ")
 
        If ds.Tables(0).Rows.Count > 0 Then
            Me.DisplayData(ds)
            Me.Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count & " ตาราง"
        Else
            ListView1.Items.Clear()
            Me.Label30.Text = "จำนวน 0 ตาราง"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim s As String() = Nothing
        Dim row As DataRow
        Dim v_table As String = ""
        Try
            ' BeginUpdate holds repainting until EndUpdate, after all rows are added.
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            Dim ix As Integer
            For ix = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(ix)
                ' The first column is a running number starting at 1, not a database value.
                Dim item As ListViewItem = ListView1.Items.Add(CStr(ix + 1))
                If Not IsDBNull(row("A_TABLE")) Then
                    item.SubItems.Add(row("A_TABLE").ToString())
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row("A_COUNT")) Then
                    item.SubItems.Add(row("A_COUNT").ToString())
                Else
                    item.SubItems.Add("")
                End If


                If Not IsDBNull(row("B_COUNT")) Then
                    item.SubItems.Add(row("B_COUNT").ToString())
                Else
                    item.SubItems.Add("")
                End If

                ' Colours override in order: even rows get MintCream, differing counts turn Khaki,
                ' and a table missing from the data snapshot turns LightPink. For example, counts
                ' 5 and 0 with an empty B_TABLE end as LightPink.
                If (item.Index Mod 2) = 0 Then
                    item.BackColor = Color.MintCream
                End If
                If row("A_COUNT") <> row("B_COUNT") Then
                    item.BackColor = Color.Khaki
                End If
                If row("B_TABLE") = "" Then
                    item.BackColor = Color.LightPink
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            ' An error while adding rows is reported, and the list keeps the rows added up to that
            ' point.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' With several items selected, the last one's table name is kept. With none selected,
        ' MyHospTable stays unchanged and the dialog still opens.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            ' SubItems(1) is the table name column that DisplayData adds second.
            MyHospTable = item.SubItems(1).Text
        Next

        ' MyHospTable is assigned before the field dialog is created and shown modally.
        Dim frm As New frmCheckTableMyHospField
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clicking any of the three filters rebuilds the list with ShowData2 using the newly checked
    ''' option.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ShowData2()
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ShowData2()
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        ShowData2()
    End Sub

    ''' <summary>
    ''' Escapes the value for MySQL and wraps it in single quotes, so abc becomes 'abc' and an
    ''' embedded quote cannot end the literal early.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As String) As String
        Return "'" & MySqlHelper.EscapeString(value) & "'"
    End Function
 
End Class
