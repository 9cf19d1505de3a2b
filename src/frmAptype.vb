' Lists appointment types from the l_aptype table in a two-column ListView and lets the user
' choose codes or add new ones. Loading the form shows every row with STATUS '1', and committing a
' combo choice narrows the list to rows whose USE_ICD equals the combo's selected index.
' DisplayData is the single renderer that both query paths feed. The chosen codes go out through
' shared variables: a double-click puts one code in apAPTYPE, and the confirm button appends every
' checked code to gICD2. Saving builds the next free code with an X prefix, inserts it and reloads
' the filtered list.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Threading.Thread


Public Class frmAptype
    Private Sub frmAptype_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The first column holds the code and the second holds the Thai description, with the
        ' English one in brackets when present.
        With ListView1
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        cboCUP.SelectedText = ""

        ShowData()

    End Sub
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_aptype ", " WHERE STATUS = '1' ORDER BY APTYPE_CODE ")
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub ShowData2()
        ' The combo's position, not its text, is the filter value, so the order of the combo items
        ' must match the USE_ICD values.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " l_aptype ", " WHERE STATUS = '1' AND USE_ICD = '" & cboCUP.SelectedIndex & "' ORDER BY APTYPE_CODE ")
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strings As String() = Nothing

        Cursor.Current = Cursors.WaitCursor

        Dim listItem As ListViewItem

        Try
            ListView1.Items.Clear()

            ListView1.BeginUpdate()

            Dim r As DataRow
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                r = ds.Tables(0).Rows(i)

                Dim tmpCode As String = ""


                If Not IsDBNull(r("APTYPE_CODE")) Then
                    listItem = ListView1.Items.Add(r("APTYPE_CODE"))
                Else
                    listItem = ListView1.Items.Add("-")
                End If

                If Not IsDBNull(r("APTYPE_DESC_T")) Then
                    ' A row with an empty English description shows only the Thai text.
                    If r("APTYPE_DESC_E") = "" Then
                        listItem.SubItems.Add(r("APTYPE_DESC_T"))
                    Else
                        listItem.SubItems.Add(r("APTYPE_DESC_T") & " (" & r("APTYPE_DESC_E") & ")")
                    End If
                Else
                    listItem.SubItems.Add("-")
                End If

                ' Even-indexed rows get an ivory stripe to make the list easier to read.
                If listItem.Index Mod 2 = 0 Then
                    listItem.BackColor = Color.Ivory
                End If


                ' This check comes after the stripe, so a STATUS '0' row ends up pink even when
                ' its index is even.
                If r("STATUS") = "0" Then
                    listItem.BackColor = Color.LightPink
                End If

            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Each selected item overwrites apAPTYPE in turn, so if several are selected the last one
    ''' wins.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim I As Integer

        For I = 0 To ListView1.SelectedItems.Count - 1

            Dim LItem As ListViewItem = ListView1.SelectedItems.Item(I)

            apAPTYPE = LItem.SubItems(0).Text
        Next
        Me.Close()
    End Sub

    Private Sub cmdRxHx_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRxHx.Click
        Dim aa_id As String = ""


        ' Each checked code is wrapped in quotes and added to any value gICD2 already holds, so
        ' checking X01 and X02 with gICD2 empty gives 'X01','X02'.
        For Each item As ListViewItem In ListView1.Items

            If item.Checked = True Then

                aa_id = item.SubItems(0).Text
                If gICD2 = "" Then
                    gICD2 = "'" & aa_id & "'"
                Else
                    gICD2 = gICD2 & ",'" & aa_id & "'"
                End If


            End If

        Next

        Me.Close()
    End Sub

    Private Sub cboCUP_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCUP.SelectionChangeCommitted
        ShowData2()
    End Sub

    ''' <summary>
    ''' Unchecks every row without reloading the list.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        For Each item As ListViewItem In ListView1.Items
            item.Checked = False
        Next
    End Sub


    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        If txtDesc.Text.Trim = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ กำหนดรายการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("ยืนยันการเพิ่มรายการนัด เนื่องจากเมื่อเพิ่มแล้วจะไม่สามารถลบหรือแก้ไขได้อีก!!! กด Yes หากต้องการเพิ่ม กด No หากไม่ต้องาร", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim tmp As String = ""

        ' Takes the two characters after the X and sorts them as text descending with LIMIT 1,
        ' which returns the highest suffix as long as suffixes are two zero-padded digits.
        Dim dd As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUBSTR(APTYPE_CODE,2,2) AS MAX_CODE", " l_aptype ", " WHERE SUBSTR(APTYPE_CODE,1,1) = 'X' ORDER BY SUBSTR(APTYPE_CODE,2,2) DESC  LIMIT 1 ")
        Dim xxx As Integer
        If dd.Tables(0).Rows.Count = 0 Then
            tmp = "X01"
        Else

            ' Stops when the suffix is "99", because "X" plus three digits would not fit the
            ' two-character suffix the query reads.
            If dd.Tables(0).Rows(0)("MAX_CODE") = "99" Then

                MessageBox.Show("ไม่สามารถบันทึกได้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                ' The suffix text is converted to a number, so "07" becomes 7, then 8, and is
                ' formatted back as "X08".
                xxx = dd.Tables(0).Rows(0)("MAX_CODE") + 1
                tmp = "X" & xxx.ToString("00")

                ' Doubles backslashes and single quotes so the description fits inside the quoted
                ' SQL literal built on the next line.
                Dim safeDesc As String = txtDesc.Text.Replace("\", "\\").Replace("'", "''")
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_aptype (APTYPE_CODE,APTYPE_DESC_T,APTYPE_DESC_E,STATUS,USE_ICD)", "'" & tmp & "','" & safeDesc & "','','1','3'")
                txtDesc.Text = ""
                ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so
                ' ShowData2 is called explicitly; index 3 matches the USE_ICD '3' just inserted,
                ' which makes the new row appear.
                cboCUP.SelectedIndex = 3
                ShowData2()
            End If
        End If

    End Sub
End Class
