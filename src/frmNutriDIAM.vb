''' <summary>
''' Records special prevention service codes for one person and lists the codes already stored for
''' them. The add button turns the checked option groups into codes through SaveData, which only
''' fills the six tmpCODE fields. It then lists each code with its looked-up name in ListView1. The
''' save button inserts each listed code into m_specialpp unless a matching row that is not status
''' '8' already exists, and then reloads the history. Showdata queries the person's rows and
''' DisplayData fills ListView2, first run once by Timer1 after load. Dates are stored with a year
''' 543 lower than the year shown.
''' </summary>
Public Class frmNutriDIAM
    ''' <summary>
    ''' Each tmpCODE field holds the code picked in one option group. SaveData assigns a field only
    ''' when an option in its group is checked, so otherwise it keeps its previous value. An empty
    ''' value means cmdDrugAdd_Click adds no row for that group.
    ''' </summary>
    Dim tmpCODE1 As String = ""
    Dim tmpCODE2 As String = ""
    Dim tmpCODE3 As String = ""
    Dim tmpCODE4 As String = ""
    Dim tmpCODE5 As String = ""
    Dim tmpCODE6 As String = ""
    ''' <summary>
    ''' Sets up the columns of both lists and hands the first data load to Timer1 instead of doing
    ''' it here.
    ''' </summary>
    Private Sub frmNutriDIAm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        With ListView1

            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 850, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' ROWID and the raw DATE_SERV get width 0, so they travel with each row without being
        ' seen, next to the formatted date.
        With ListView2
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

        ' Timer1_Tick runs Showdata once and then turns itself off.
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Turns Nothing into an empty string and otherwise escapes the value with
    ''' MySqlHelper.EscapeString. Every query in this form is built by concatenating values inside
    ''' single quotes.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
    Private Sub Showdata()
        Dim ds As DataSet
        Cursor.Current = Cursors.WaitCursor
        ' Rows with STATUS_AF '8' are left out here and also in the duplicate check in
        ' cmdSAVE_Click. Newest service dates come first.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_specialpp ", " WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()

        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds one ListView2 item per row, with sub-items in column order: hidden raw date, shown
    ''' date, place, code, code name, provider name.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strData() As String
        Dim strBarcode As String = ""
        Dim row As DataRow
        Dim litem1 As ListViewItem
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)
                litem1 = ListView2.Items.Add(row("ROWID"))
                If Not IsDBNull(row("DATE_SERV")) Then
                    litem1.SubItems.Add(row("DATE_SERV"))
                    ' The stored value is yyyyMMdd. Its first four digits get 543 added and the
                    ' month and day are appended unchanged before parsing, so a stored year N
                    ' shows as N + 543 in d MMM yyyy form.
                    litem1.SubItems.Add(CDate(Date.ParseExact(((CDbl(row("DATE_SERV").ToString.Substring(0, 4))) + 543) & row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                Else
                    litem1.SubItems.Add("")
                    litem1.SubItems.Add("")
                End If
                If Not IsDBNull(row("SERVPLACE")) Then
                    ' SERVPLACE '1' and '2' map to the two place labels. Any other non-null value
                    ' shows blank, while null shows the not-recorded text.
                    If row("SERVPLACE") = "1" Then
                        litem1.SubItems.Add("ในหน่่วย")
                    ElseIf row("SERVPLACE") = "2" Then
                        litem1.SubItems.Add("นอกหน่วย")
                    Else
                        litem1.SubItems.Add("")
                    End If
                Else
                    litem1.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(row("PPSPECIAL")) Then
                    litem1.SubItems.Add(row("PPSPECIAL"))  ' รหัส
                    ' The code name and provider name are looked up with one call per row.
                    litem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(row("PPSPECIAL")))  'ภาษาไทย
                Else
                    litem1.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(row("PROVIDER")) Then
                    litem1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(row("PROVIDER")))
                Else
                    litem1.SubItems.Add("ไม่บันทึก")
                End If
                ' Even rows get MintCream first. The STATUS_AF check comes after, so Orange
                ' replaces the stripe on rows whose status is 0.
                If litem1.Index Mod 2 = 0 Then
                    litem1.BackColor = Color.MintCream
                End If
                If row("STATUS_AF") = 0 Then
                    litem1.BackColor = Color.Orange
                End If


            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the "_1" option in each of the five paired groups at once.
    ''' </summary>
    Private Sub opt1_Click(sender As Object, e As EventArgs) Handles opt1.Click
        opt1_1.Checked = True
        opt2_1.Checked = True
        opt3_1.Checked = True
        opt4_1.Checked = True
        opt5_1.Checked = True
    End Sub
    ''' <summary>
    ''' Selects the "_3" option in each of the five paired groups at once.
    ''' </summary>
    Private Sub opt3_Click(sender As Object, e As EventArgs) Handles opt3.Click
        opt1_3.Checked = True
        opt2_3.Checked = True
        opt3_3.Checked = True
        opt4_3.Checked = True
        opt5_3.Checked = True
    End Sub
    ''' <summary>
    ''' Only maps checked options to codes in the tmpCODE fields; nothing is written to the database
    ''' here. Each paired group maps its "_1" option to one code and its "_3" option to another.
    ''' </summary>
    Private Sub SaveData()


        If opt1_1.Checked = True Then
            tmpCODE1 = "1B206"
        ElseIf opt1_3.Checked = True Then
            tmpCODE1 = "1B207"
        End If
        If opt2_1.Checked = True Then
            tmpCODE2 = "1B216"
        ElseIf opt2_3.Checked = True Then
            tmpCODE2 = "1B217"
        End If
        If opt3_1.Checked = True Then
            tmpCODE3 = "1B226"
        ElseIf opt3_3.Checked = True Then
            tmpCODE3 = "1B227"
        End If
        If opt4_1.Checked = True Then
            tmpCODE4 = "1B236"
        ElseIf opt4_3.Checked = True Then
            tmpCODE4 = "1B237"
        End If
        If opt5_1.Checked = True Then
            tmpCODE5 = "1B246"
        ElseIf opt5_3.Checked = True Then
            tmpCODE5 = "1B247"
        End If
        ' In the ten-option B group the first checked option wins, mapping optB1 through optB10 to
        ' consecutive codes.
        If optB1.Checked = True Then
            tmpCODE6 = "1B250"
        ElseIf optB2.Checked = True Then
            tmpCODE6 = "1B251"
        ElseIf optB3.Checked = True Then
            tmpCODE6 = "1B252"
        ElseIf optB4.Checked = True Then
            tmpCODE6 = "1B253"
        ElseIf optB5.Checked = True Then
            tmpCODE6 = "1B254"
        ElseIf optB6.Checked = True Then
            tmpCODE6 = "1B255"
        ElseIf optB7.Checked = True Then
            tmpCODE6 = "1B256"
        ElseIf optB8.Checked = True Then
            tmpCODE6 = "1B257"
        ElseIf optB9.Checked = True Then
            tmpCODE6 = "1B258"
        ElseIf optB10.Checked = True Then
            tmpCODE6 = "1B259"
        End If


    End Sub
    ''' <summary>
    ''' Saves whatever cmdDrugAdd_Click last placed in ListView1, so that button must be used first.
    ''' </summary>
    Private Sub cmdSAVE_Click(sender As Object, e As EventArgs) Handles cmdSAVE.Click
        Dim dt As Date
        Dim PROVIDER_SEND As String

        Dim DateTime As String
        Dim I As Integer
        Dim aDATE_SERV As String
        ' Without a provider ID nothing is saved and the user is warned.
        If vPROVIDER_ID_SEND = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ เนื่องจากไม่มีข้อมูลผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        dt = sDATE_SERV
        DateTime = dt.ToString("yyyyMMdd")
        ' Takes 543 from the year of sDATE_SERV so it matches the stored form that DisplayData
        ' adds 543 back to. The month and day characters pass through unchanged.
        aDATE_SERV = ((CDbl(DateTime.ToString.Substring(0, 4))) - 543) & DateTime.ToString.Substring(4, 4)
        PROVIDER_SEND = vPROVIDER_ID_SEND
        ' D_UPDATE comes from the server time. Its first four characters lose 543 and the next ten
        ' characters are kept as they are.
        DateTime = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4))) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        For I = 0 To ListView1.Items.Count - 1
            ' The code is read from the first column of each ListView1 row. A row is inserted only
            ' when no non-'8' row exists for the same person, date and code, so pressing save
            ' twice adds nothing new.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_specialpp ", " WHERE PID = '" & SqlText(pPID) & "' AND DATE_SERV = '" & SqlText(aDATE_SERV) & "' AND PPSPECIAL = '" & SqlText(ListView1.Items(I).SubItems(0).Text) & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count = 0 Then
                ' HOSPCODE and PPSPLACE both take vHcode, and new rows start with STATUS_AF '2'.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','" & SqlText(aDATE_SERV) & "','" & SqlText(sSERVPLACE) & "','" & SqlText(ListView1.Items(I).SubItems(0).Text) & "','" & SqlText(vHcode) & "','" & SqlText(PROVIDER_SEND) & "','" & SqlText(DateTime) & "','" & SqlText(vUSERID) & "','2'")
            End If
        Next
        ' Reloads ListView2 so the new rows appear.
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from scratch: it clears the list, refreshes the tmpCODE fields, then adds
    ''' one row per non-empty field in group order 1 to 6.
    ''' </summary>
    Private Sub cmdDrugAdd_Click(sender As Object, e As EventArgs) Handles cmdDrugAdd.Click
        ListView1.Items.Clear()
        SaveData()
        If tmpCODE1 <> "" Then
            ' UseItemStyleForSubItems is off, so the Honeydew set on each cell below takes effect.
            ' Only items whose index in the list is even get that colour.
            Dim objItem As New ListViewItem With {.UseItemStyleForSubItems = False}
            objItem.Text = tmpCODE1
            objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE1))
            ListView1.Items.Add(objItem)
            For count As Integer = 0 To ListView1.Items.Count - 1
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                    objItem.SubItems.Item(1).BackColor = Color.Honeydew
                End If

            Next
        End If
        If tmpCODE2 <> "" Then
            Dim objItem As New ListViewItem With {.UseItemStyleForSubItems = False}
            objItem.Text = tmpCODE2
            objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE2))
            ListView1.Items.Add(objItem)
            For count As Integer = 0 To ListView1.Items.Count - 1
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                    objItem.SubItems.Item(1).BackColor = Color.Honeydew
                End If

            Next
        End If
        If tmpCODE3 <> "" Then
            Dim objItem As New ListViewItem With {.UseItemStyleForSubItems = False}
            objItem.Text = tmpCODE3
            objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE3))
            ListView1.Items.Add(objItem)
            For count As Integer = 0 To ListView1.Items.Count - 1
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                    objItem.SubItems.Item(1).BackColor = Color.Honeydew
                End If

            Next
        End If
        If tmpCODE4 <> "" Then
            Dim objItem As New ListViewItem With {.UseItemStyleForSubItems = False}
            objItem.Text = tmpCODE4
            objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE4))
            ListView1.Items.Add(objItem)
            For count As Integer = 0 To ListView1.Items.Count - 1
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                    objItem.SubItems.Item(1).BackColor = Color.Honeydew
                End If

            Next
        End If
        If tmpCODE5 <> "" Then
            Dim objItem As New ListViewItem With {.UseItemStyleForSubItems = False}
            objItem.Text = tmpCODE5
            objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE5))
            ListView1.Items.Add(objItem)
            For count As Integer = 0 To ListView1.Items.Count - 1
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                    objItem.SubItems.Item(1).BackColor = Color.Honeydew
                End If

            Next
        End If
        ' The B group code, when present, is always the last row listed.
        If tmpCODE6 <> "" Then
            Dim objItem As New ListViewItem With {.UseItemStyleForSubItems = False}
            objItem.Text = tmpCODE6
            objItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE6))
            ListView1.Items.Add(objItem)
            For count As Integer = 0 To ListView1.Items.Count - 1
                If objItem.Index Mod 2 = 0 Then
                    objItem.BackColor = Color.Honeydew
                    objItem.SubItems.Item(0).BackColor = Color.Honeydew
                    objItem.SubItems.Item(1).BackColor = Color.Honeydew
                End If

            Next
        End If
    End Sub
    ''' <summary>
    ''' Runs Showdata a single time after the form loads, because the timer disables itself on its
    ''' first tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Timer1.Interval = 100
        Call Showdata()
        Me.Timer1.Enabled = False
    End Sub
End Class
