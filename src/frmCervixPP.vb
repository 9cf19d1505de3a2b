' Lets a user choose up to two PPSPECIAL codes from two option groups, preview them with their
' looked-up names in ListView1, and insert them as m_specialpp rows for the patient pPID.
' ListView2 shows that patient's existing rows for a fixed set of codes. Load builds both grids
' and starts Timer1, whose first tick fills ListView2 through Showdata and DisplayData. The
' option-group handlers and cmdDrugAdd all call SaveData to turn the checked options into tmpCODE1
' and tmpCODE2, then rebuild ListView1 from them. cmdSAVE writes whatever ListView1 currently
' holds, skipping codes already stored for the same date, then reloads ListView2.
Imports System.Data.SqlClient
Public Class frmCervixPP

    ''' <summary>
    ''' Code chosen in the first option group (opt1_*), or empty when none is checked; only SaveData
    ''' writes it, and the handlers read it to rebuild ListView1.
    ''' </summary>
    Dim tmpCODE1 As String = ""
    ''' <summary>
    ''' Code chosen in the second option group (opt2_*), or empty when none is checked; handled the
    ''' same way as tmpCODE1.
    ''' </summary>
    Dim tmpCODE2 As String = ""

    Private Sub frmCervixPP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '>>
        With ListView1
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 700, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' ROWID and raw DATE_SERV have width 0, so their values travel with each row without
            ' showing; DisplayData adds sub-items in this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัสบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        '<<

        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The first tick loads the patient's rows once, after Load has returned, and then disables
        ' the timer so Showdata does not run again on later ticks.
        Timer1.Interval = 100
        Call Showdata()
        Timer1.Enabled = False
    End Sub
    Private Sub Showdata()

        Cursor.Current = Cursors.WaitCursor

        ' Selects the patient's rows whose PPSPECIAL is 1B30 or 1B40 or starts with 1B004, skips
        ' STATUS_AF '8', and orders them newest DATE_SERV first. Every code SaveData can produce
        ' falls within this filter, so rows saved by cmdSAVE appear after its reload.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp ", " WHERE PID = '" & pPID & "' AND (PPSPECIAL = '1B30' OR PPSPECIAL = '1B40' OR PPSPECIAL LIKE '1B004%') AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        '>>
        Dim tmpBackColor() As String = Nothing
        Dim tmpCODE As String = ""
        Try

            ListView2.Items.Clear()
            ' Painting is suspended until EndUpdate, so the grid is redrawn once after all rows
            ' are added rather than once per row.
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim ds1 As DataRow = ds.Tables(0).Rows(i)
                Dim item As ListViewItem = ListView2.Items.Add(ds1("ROWID"))
                If IsDBNull(ds1("DATE_SERV")) = False Then : item.SubItems.Add(ds1("DATE_SERV"))
                    ' DATE_SERV is read as yyyyMMdd text. 543 is added to the first four
                    ' characters (a year part of 2000 becomes 2543) and the remaining MMdd is
                    ' appended. The result is parsed with the current culture and shown as "d MMM
                    ' yyyy", while the raw value stays in the hidden column before it.
                    item.SubItems.Add(DateTime.ParseExact(CDbl(ds1("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds1("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else : item.SubItems.Add("")
                    item.SubItems.Add("")
                End If
                If IsDBNull(ds1("SERVPLACE")) = False Then
                    ' SERVPLACE '1' and '2' each get a label, any other value gets an empty cell,
                    ' and a null gets the not-recorded label.
                    If ds1("SERVPLACE") = "1" Then : item.SubItems.Add("ในหน่่วย")
                    ElseIf ds1("SERVPLACE") = "2" Then : item.SubItems.Add("นอกหน่วย")
                    Else : item.SubItems.Add("")
                    End If
                Else : item.SubItems.Add("ไม่บันทึก")
                End If
                ' A present code fills two cells: the code itself and its name from
                ' SELECT_NAME_PPSPECIAL.
                If IsDBNull(ds1("PPSPECIAL")) = False Then : item.SubItems.Add(ds1("PPSPECIAL")) : item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(ds1("PPSPECIAL")))
                Else : item.SubItems.Add("ไม่บันทึก")
                End If
                If IsDBNull(ds1("PROVIDER")) = False Then : item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds1("PROVIDER")))
                Else : item.SubItems.Add("ไม่บันทึก")
                End If
                ' Even-indexed rows get a MintCream band. The STATUS_AF check below runs after
                ' this one, so a row with STATUS_AF 0 ends up Orange whatever its index.
                If item.Index Mod 2 = 0 Then : item.BackColor = Color.MintCream
                End If

                If ds1("STATUS_AF") = 0 Then : item.BackColor = Color.Orange
                End If
            Next
            ListView2.EndUpdate()
            ' Column 5 holds the code names, so it is widened to fit the longest one.
            Me.ListView2.AutoResizeColumn(5, ColumnHeaderAutoResizeStyle.ColumnContent)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        '<<
    End Sub

    Private Sub cmdDrugAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrugAdd.Click
        ' ListView1 is rebuilt from scratch each time. It is cleared, SaveData refreshes tmpCODE1
        ' and tmpCODE2 from the option buttons, and one row is added per non-empty code, so the
        ' list holds zero, one or two rows.
        ListView1.Items.Clear()
        SaveData()
        Dim item As ListViewItem
        If tmpCODE1 <> "" Then
            item = New ListViewItem
            ' With UseItemStyleForSubItems off, each sub-item keeps its own BackColor, which is
            ' why both cells are coloured separately below.
            item.UseItemStyleForSubItems = False
            item.Text = tmpCODE1
            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE1))
            ListView1.Items.Add(item)
            For i = 0 To ListView1.Items.Count - 1
                ' A row is tinted only when its index is even. A tmpCODE1 row is always index 0
                ' and is tinted. A tmpCODE2 row is index 1 when a tmpCODE1 row precedes it, and
                ' index 0 when none does.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
            ListView1.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If

        If tmpCODE2 <> "" Then
            Dim item2 As ListViewItem
            item2 = New ListViewItem
            item2.UseItemStyleForSubItems = False
            item2.Text = tmpCODE2
            item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE2))
            ListView1.Items.Add(item2)
            For i = 0 To ListView1.Items.Count - 1
                If item2.Index Mod 2 = 0 Then
                    item2.BackColor = Color.Honeydew
                    item2.SubItems(0).BackColor = Color.Honeydew
                    item2.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
            ListView1.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If

    End Sub

    Private Sub SaveData()
        ' Each option group maps to one code, and the order of these checks decides which button
        ' counts. When no button in a group is checked, the code becomes empty and its row is left
        ' out of ListView1.
        If opt1_1.Checked = True Then
            tmpCODE1 = "1B0044"
        ElseIf opt1_2.Checked = True Then
            tmpCODE1 = "1B30"
        ElseIf opt1_3.Checked = True Then
            tmpCODE1 = "1B40"
        Else
            tmpCODE1 = ""
        End If

        If opt2_1.Checked = True Then
            tmpCODE2 = "1B0040"
        ElseIf opt2_2.Checked = True Then
            tmpCODE2 = "1B0041"
        ElseIf opt2_3.Checked = True Then
            tmpCODE2 = "1B0042"
        Else
            tmpCODE2 = ""
        End If

    End Sub

    Private Sub cmdSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSAVE.Click

        ' Nothing is written when no provider id is set, because every inserted row stores it in
        ' PROVIDER.
        If vPROVIDER_ID_SEND = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากไม่มีข้อมูลผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            '>>
            Dim pDATE_SERV As String = CDate(sDATE_SERV).ToString("yyyyMMdd")
            ' The formatted date's year part is reduced by 543 before storing, which reverses the
            ' +543 that DisplayData applies. A year part of 2543 is stored as 2000.
            pDATE_SERV = CDbl(pDATE_SERV.ToString.Substring(0, 4)) - 543 & pDATE_SERV.ToString.Substring(4, 4)

            Dim PROVIDER_ID As String = vPROVIDER_ID_SEND
            ' D_UPD gets the same 543 reduction on the first four characters of MySQL_Sysdate and
            ' keeps the ten characters that follow them.
            Dim D_UPD As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            For i = 0 To ListView1.Items.Count - 1
                ' Each ListView1 code is checked against this patient's rows on the same date
                ' whose STATUS_AF is not '8'. An insert happens only when no match exists, so
                ' saving twice does not store the same code twice for that date.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_specialpp ", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & pDATE_SERV & "' AND PPSPECIAL = '" & ListView1.Items(i).SubItems(0).Text & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count = 0 Then
                    ' New rows use vHcode for both HOSPCODE and PPSPLACE, take the visit's sSEQ
                    ' and sSERVPLACE, and get STATUS_AF '2'.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                                    "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & pDATE_SERV & "','" & sSERVPLACE & "','" & ListView1.Items(i).SubItems(0).Text & "','" & vHcode & "','" & PROVIDER_ID & "','" & D_UPD & "','" & vUSERID & "','2'")
                End If

            Next

            '<<

            Call Showdata()
        End If
    End Sub

    Private Sub CheckBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        ' Checking CheckBox2 clears every button in the first group, so SaveData sets tmpCODE1 to
        ' empty and ListView1 is rebuilt without that row. The rebuild below matches the one in
        ' cmdDrugAdd_Click.
        If CheckBox2.Checked = True Then
            opt1_1.Checked = False
            opt1_2.Checked = False
            opt1_3.Checked = False
        End If

        ListView1.Items.Clear()
        SaveData()
        Dim item As ListViewItem
        If tmpCODE1 <> "" Then
            item = New ListViewItem
            item.UseItemStyleForSubItems = False
            item.Text = tmpCODE1
            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE1))
            ListView1.Items.Add(item)
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
            ListView1.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If

        If tmpCODE2 <> "" Then
            Dim item2 As ListViewItem
            item2 = New ListViewItem
            item2.UseItemStyleForSubItems = False
            item2.Text = tmpCODE2
            item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE2))
            ListView1.Items.Add(item2)
            For i = 0 To ListView1.Items.Count - 1
                If item2.Index Mod 2 = 0 Then
                    item2.BackColor = Color.Honeydew
                    item2.SubItems(0).BackColor = Color.Honeydew
                    item2.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
            ListView1.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        ' Checking CheckBox1 clears every button in the second group, so SaveData sets tmpCODE2 to
        ' empty and ListView1 keeps at most the tmpCODE1 row.
        If CheckBox1.Checked = True Then
            opt2_1.Checked = False
            opt2_2.Checked = False
            opt2_3.Checked = False
        End If

        ListView1.Items.Clear()
        SaveData()
        Dim item As ListViewItem
        If tmpCODE1 <> "" Then
            item = New ListViewItem
            item.UseItemStyleForSubItems = False
            item.Text = tmpCODE1
            item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE1))
            ListView1.Items.Add(item)
            For i = 0 To ListView1.Items.Count - 1
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Honeydew
                    item.SubItems(0).BackColor = Color.Honeydew
                    item.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
            ListView1.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If

        If tmpCODE2 <> "" Then
            Dim item2 As ListViewItem
            item2 = New ListViewItem
            item2.UseItemStyleForSubItems = False
            item2.Text = tmpCODE2
            item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE2))
            ListView1.Items.Add(item2)
            For i = 0 To ListView1.Items.Count - 1
                If item2.Index Mod 2 = 0 Then
                    item2.BackColor = Color.Honeydew
                    item2.SubItems(0).BackColor = Color.Honeydew
                    item2.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
            ListView1.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If
    End Sub
End Class
