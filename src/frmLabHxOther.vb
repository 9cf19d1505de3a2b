''' <summary>
''' Shows one person's lab history, whose national ID is held in vCID. Loading the form starts a
''' one-shot timer, and that timer fills ListView1 with each distinct lab test code found for the
''' person. Clicking or selecting a test refills ListView2 with every result for that test, newest
''' first. tmpSEQ carries the chosen test code from the selection handler into the second query.
''' Both lists keep the code in a zero-width first column, so it can be read back without being
''' shown.
''' </summary>
Public Class frmLabHxOther
    Dim tmpSEQ As String = ""

    Private Sub frmLabHxOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 600, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details  'ข้อ 3
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Left)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ตรวจที่", 200, HorizontalAlignment.Left)
        End With

        ListView2.View = View.Details  'ข้อ 3
        ListView2.GridLines = True

        ' The first query is deferred to the timer so the form can appear first; with no ID set,
        ' both lists stay empty.
        If vCID <> "" Then
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub ShowData()
        ' Rows in m_labfu are matched to the person through PID and HOSPCODE, and the CID is
        ' compared in its encoded form. GROUP BY reduces them to one row per test code.
        Dim objDs As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.LABTEST", " m_labfu A JOIN m_person C ON(A.PID = C.PID AND A.HOSPCODE = C.HOSPCODE) ", "WHERE C.CID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Encode(vCID)) & "' " & _
                                                                                                                                             " GROUP BY A.LABTEST ORDER BY A.LABTEST")
        If objDs.Tables(0).Rows.Count > 0 Then
            DisplayData(objDs)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim rd As String() = Nothing
        Try

            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            For c As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(c)

                Dim _ListView2 As ListViewItem

                ' The code goes into the hidden first column, which is later read back as
                ' SubItems(0).
                If dr("LABTEST") <> "" Then
                    _ListView2 = ListView1.Items.Add(dr("LABTEST"))
                Else
                    _ListView2 = ListView1.Items.Add("")
                End If

                'รายการตรวจ
                If Not IsDBNull(dr("LABTEST")) Then
                    ' The display name is looked up separately for each row, so the list costs one
                    ' extra lookup per test.
                    _ListView2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABFU_NAME(dr("LABTEST")))
                Else
                    _ListView2.SubItems.Add("")
                End If


                ' Even indexes (0, 2, 4, and so on) are shaded to give alternating row colours.
                If _ListView2.Index Mod 2 = 0 Then
                    _ListView2.BackColor = Drawing.Color.MintCream
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Setting the interval has no lasting effect, because the timer is disabled at the end of
        ' this same tick and so it fires only once.
        Timer1.Interval = 100
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ShowData()   ''สำหรับเรียกข้อมูล

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Timer1.Enabled = False
    End Sub

    Private Sub ListView1Action()
        ' With several items selected, the last one wins. With none selected, tmpSEQ keeps the
        ' previously chosen code.
        For Each itm As ListViewItem In ListView1.SelectedItems ' สามารถเชือมโยง Case อื่นๆ ได้ 
            tmpSEQ = itm.SubItems(0).Text
        Next

        ' This runs from both Click and ItemSelectionChanged, so a single click can query twice.
        ' Deselection also triggers it.
        Dim objDs As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", " m_labfu A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE)  ", " WHERE LABTEST = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(tmpSEQ) & "' AND CID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Encode(vCID)) & "' " & _
                                                                                                                                             " ORDER BY DATE_SERV DESC ")

        If objDs.Tables(0).Rows.Count > 0 Then
            DisplayData2(objDs)
        Else
            ListView2.Items.Clear()
        End If
    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim rd As String() = Nothing
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try

            ListView2.Items.Clear()

            ListView2.BeginUpdate()
            For c As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(c)


                Dim DateServ As String = ""

                Dim _ListView2 As ListViewItem
                If Not IsDBNull(dr("LABTEST")) Then
                    _ListView2 = ListView2.Items.Add(dr("LABTEST"))
                Else
                    _ListView2 = ListView2.Items.Add("-")
                End If

                'วันรับบริการ
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ' The first four characters are taken as a year and 543 is added to it, then
                    ' the MMdd part is appended. For example, "20230415" becomes "25660415". Both
                    ' parsing and formatting use the current culture, so how the year is read and
                    ' shown depends on that culture's calendar.
                    _ListView2.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    _ListView2.SubItems.Add("")
                End If

                'ผลการตรวจ
                If Not IsDBNull(dr("LABRESULT")) Then
                    _ListView2.SubItems.Add(dr("LABRESULT"))
                Else
                    _ListView2.SubItems.Add("")
                End If

                ''ตรวจที่
                _ListView2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("HOSPCODE")))

                ' Alternating shading works as in ListView1, but with Ivory.
                If _ListView2.Index Mod 2 = 0 Then
                    _ListView2.BackColor = Drawing.Color.Ivory
                End If

            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub
End Class
