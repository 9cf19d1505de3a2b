''' <summary>
''' Lets the user pick procedure codes from six tabbed price lists and choose a provider, then hands
''' the choice back through shared variables and closes. Loading fills the first list and the
''' provider combo. Each tab change re-queries its own charge item and repaints the matching
''' ListView through one of six identical DisplayData routines, recording the tab in tmpSelect. A
''' double-click returns one code in sPROCED_CODE and closes at once, while cmdSave appends the
''' checked codes of the list named by tmpSelect to gICD2 and copies txtPROVIDER into gProvider.
''' cboPROVIDER and txtPROVIDER mirror each other, so either can set the provider.
''' </summary>
Public Class frmProcedSelect

    ''' <summary>
    ''' Holds the tab index as a string ("0" to "5") and is written only in
    ''' TabControl1_SelectedIndexChanged. cmdSave_Click reads it to choose which list's checked
    ''' codes to collect. It stays empty until the user first switches tab, and while it is empty
    ''' cmdSave_Click collects no codes.
    ''' </summary>
    Dim tmpSelect As String = ""

    ''' <summary>
    ''' All six lists get the same three columns (code, description, service charge) in details view
    ''' with grid lines, because every DisplayData routine adds exactly three cells per row in that
    ''' order. Only the first list is filled here; the others are filled when their tab is chosen.
    ''' </summary>
    Private Sub frmProcedSelect_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        With ListView4
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
        End With
        ListView4.View = View.Details
        ListView4.GridLines = True

        With ListView5
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        With ListView6
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
            .Columns.Add("ค่าบริการ", 100, HorizontalAlignment.Right)
        End With
        ListView6.View = View.Details
        ListView6.GridLines = True

        ' This is the same query that tab 0 runs in TabControl1_SelectedIndexChanged: active
        ' (STATUS '1') prices for charge item '11', joined to l_icd9 for descriptions and to
        ' l_user for the recording user. Rows are sorted by Thai description even when English
        ' text is shown. CSMBS goes through IFNULL, so the display code sees an empty string
        ' rather than a null when it is absent.
        Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CSMBS,'') AS CSMBS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " WHERE CHARGEITEM = '11' AND A.STATUS = '1' ORDER BY DESC_THA ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

        ' PROVIDER_NAME is built as code, ' : ', prename, name, a space, then surname. For
        ' example, PROVIDER 'P01', prename 'Dr.', NAME 'Ann' and LNAME 'Lee' give 'P01 : Dr.Ann
        ' Lee', with no space after the prename. The LEFT JOIN keeps providers that have no
        ' matching prename, and IFNULL blanks that part.
        Dim ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' When no active provider comes back, the combo is left unbound and txtPROVIDER stays
        ' empty unless vPROVIDER_ID is set.
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds2.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' The first provider in NAME order becomes the default choice.
                .SelectedIndex = 0
            End With
        End If
        ' A non-empty vPROVIDER_ID preselects that provider in both controls. txtPROVIDER is
        ' written directly because setting SelectedValue in code does not raise
        ' SelectionChangeCommitted.
        If vPROVIDER_ID <> "" Then
            cboPROVIDER.SelectedValue = vPROVIDER_ID
            txtPROVIDER.Text = vPROVIDER_ID
        End If
    End Sub


    ''' <summary>
    ''' Each tab re-runs the price query for its own charge item and fully rebuilds its list, so
    ''' check marks placed on a list are lost when the user leaves that tab and comes back. Tab
    ''' index maps to charge item as 0 '11', 1 '13', 2 '15', 3 '14', 4 '08', 5 '02'. The index is
    ''' then stored in tmpSelect for cmdSave_Click.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        If TabControl1.SelectedIndex = 0 Then
            Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CSMBS,'') AS CSMBS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " WHERE CHARGEITEM = '11' AND A.STATUS = '1' ORDER BY DESC_THA ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
            Else
                ListView1.Items.Clear()
            End If

            tmpSelect = "0"
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CSMBS,'') AS CSMBS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " WHERE CHARGEITEM = '13' AND A.STATUS = '1' ORDER BY DESC_THA ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData2(ds)
            Else
                ListView2.Items.Clear()
            End If

            tmpSelect = "1"
        ElseIf TabControl1.SelectedIndex = 2 Then
            Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CSMBS,'') AS CSMBS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " WHERE CHARGEITEM = '15' AND A.STATUS = '1' ORDER BY DESC_THA ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData3(ds)
            Else
                ListView3.Items.Clear()
            End If
            tmpSelect = "2"
        ElseIf TabControl1.SelectedIndex = 3 Then
            Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CSMBS,'') AS CSMBS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " WHERE CHARGEITEM = '14' AND A.STATUS = '1' ORDER BY DESC_THA ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData4(ds)
            Else
                ListView4.Items.Clear()
            End If
            tmpSelect = "3"
        ElseIf TabControl1.SelectedIndex = 4 Then
            Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CSMBS,'') AS CSMBS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " WHERE CHARGEITEM = '08' AND A.STATUS = '1' ORDER BY DESC_THA ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData5(ds)
            Else
                ListView5.Items.Clear()
            End If
            tmpSelect = "4"
        ElseIf TabControl1.SelectedIndex = 5 Then
            Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM,PROCEDCODE,SERVICEPRICE,SERVICECOST,DESC_ENG,DESC_THA,A.STATUS,PRENAME,FNAME,LNAME,A.D_UPDATE,IFNULL(CSMBS,'') AS CSMBS", " l_procedprice A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) JOIN l_user C ON(A.USER_REC = C.USER_ID) ", " WHERE CHARGEITEM = '02' AND A.STATUS = '1' ORDER BY DESC_THA ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData6(ds)
            Else
                ListView6.Items.Clear()
            End If
            tmpSelect = "5"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, one item per row in query order. Column 0 is
    ''' PROCEDCODE, column 1 a description and column 2 SERVICEPRICE as returned. Only those fields
    ''' plus CSMBS are read; the other selected columns go unused here. Any exception is shown in a
    ''' message box titled "Error002" instead of reaching the caller.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dr As DataRow
        Dim itx As ListViewItem
        Dim sICD10_2 As String = ""
        Dim iTotalrecord As Integer

        Try
            ' Clearing first makes the list reflect exactly this dataset, with item indexes
            ' starting at zero, which the row shading below relies on.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For iTotalrecord = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iTotalrecord)
                If dr.Item("PROCEDCODE") <> "" Then
                    itx = ListView1.Items.Add(dr.Item("PROCEDCODE"))
                Else
                    itx = ListView1.Items.Add("")
                End If
                ' When vICD9TH is "1" the Thai description is used; any other value gives the
                ' English one. A non-empty CSMBS is appended in parentheses, so description
                ' 'Scaling' with CSMBS 'A1' becomes 'Scaling (A1)'. An empty description gives an
                ' empty cell even if CSMBS is set.
                If vICD9TH = "1" Then
                    If dr.Item("DESC_THA") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_THA") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_THA"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                Else
                    If dr.Item("DESC_ENG") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_ENG") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_ENG"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                End If

                ' An empty cell is still added, so every row keeps three cells lined up with the
                ' headers.
                If dr.Item("SERVICEPRICE") <> "" Then
                    itx.SubItems.Add(dr.Item("SERVICEPRICE"))
                Else
                    itx.SubItems.Add("")
                End If

                ' Even-indexed rows (0, 2, 4, ...) are shaded to give alternating stripes, so the
                ' first row is always shaded.
                If (itx.Index Mod 2) = 0 Then itx.BackColor = Color.MintCream
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row layout, language choice and error box as DisplayData, but writes into
    ''' ListView2. TabControl1_SelectedIndexChanged calls it for tab 1 (charge item '13').
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dr As DataRow
        Dim itx As ListViewItem
        Dim sICD10_2 As String = ""
        Dim iTotalrecord As Integer

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For iTotalrecord = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iTotalrecord)
                If dr.Item("PROCEDCODE") <> "" Then
                    itx = ListView2.Items.Add(dr.Item("PROCEDCODE"))
                Else
                    itx = ListView2.Items.Add("")
                End If
                If vICD9TH = "1" Then
                    If dr.Item("DESC_THA") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_THA") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_THA"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                Else
                    If dr.Item("DESC_ENG") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_ENG") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_ENG"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                End If

                If dr.Item("SERVICEPRICE") <> "" Then
                    itx.SubItems.Add(dr.Item("SERVICEPRICE"))
                Else
                    itx.SubItems.Add("")
                End If

                If (itx.Index Mod 2) = 0 Then itx.BackColor = Color.MintCream
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row layout as DisplayData, but writes into ListView3. It is called for tab 2
    ''' (charge item '15').
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dr As DataRow
        Dim itx As ListViewItem
        Dim sICD10_2 As String = ""
        Dim iTotalrecord As Integer

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For iTotalrecord = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iTotalrecord)
                If dr.Item("PROCEDCODE") <> "" Then
                    itx = ListView3.Items.Add(dr.Item("PROCEDCODE"))
                Else
                    itx = ListView3.Items.Add("")
                End If
                If vICD9TH = "1" Then
                    If dr.Item("DESC_THA") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_THA") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_THA"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                Else
                    If dr.Item("DESC_ENG") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_ENG") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_ENG"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                End If

                If dr.Item("SERVICEPRICE") <> "" Then
                    itx.SubItems.Add(dr.Item("SERVICEPRICE"))
                Else
                    itx.SubItems.Add("")
                End If

                If (itx.Index Mod 2) = 0 Then itx.BackColor = Color.MintCream
            Next
            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row layout as DisplayData, but writes into ListView4. It is called for tab 3
    ''' (charge item '14').
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dr As DataRow
        Dim itx As ListViewItem
        Dim sICD10_2 As String = ""
        Dim iTotalrecord As Integer

        Try
            ListView4.Items.Clear()
            ListView4.BeginUpdate()
            For iTotalrecord = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iTotalrecord)
                If dr.Item("PROCEDCODE") <> "" Then
                    itx = ListView4.Items.Add(dr.Item("PROCEDCODE"))
                Else
                    itx = ListView4.Items.Add("")
                End If
                If vICD9TH = "1" Then
                    If dr.Item("DESC_THA") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_THA") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_THA"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                Else
                    If dr.Item("DESC_ENG") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_ENG") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_ENG"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                End If

                If dr.Item("SERVICEPRICE") <> "" Then
                    itx.SubItems.Add(dr.Item("SERVICEPRICE"))
                Else
                    itx.SubItems.Add("")
                End If

                If (itx.Index Mod 2) = 0 Then itx.BackColor = Color.MintCream
            Next
            ListView4.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row layout as DisplayData, but writes into ListView5. It is called for tab 4
    ''' (charge item '08').
    ''' </summary>
    Private Sub DisplayData5(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dr As DataRow
        Dim itx As ListViewItem
        Dim sICD10_2 As String = ""
        Dim iTotalrecord As Integer

        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For iTotalrecord = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iTotalrecord)
                If dr.Item("PROCEDCODE") <> "" Then
                    itx = ListView5.Items.Add(dr.Item("PROCEDCODE"))
                Else
                    itx = ListView5.Items.Add("")
                End If
                If vICD9TH = "1" Then
                    If dr.Item("DESC_THA") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_THA") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_THA"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                Else
                    If dr.Item("DESC_ENG") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_ENG") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_ENG"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                End If

                If dr.Item("SERVICEPRICE") <> "" Then
                    itx.SubItems.Add(dr.Item("SERVICEPRICE"))
                Else
                    itx.SubItems.Add("")
                End If

                If (itx.Index Mod 2) = 0 Then itx.BackColor = Color.MintCream
            Next
            ListView5.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same row layout as DisplayData, but writes into ListView6. It is called for tab 5
    ''' (charge item '02').
    ''' </summary>
    Private Sub DisplayData6(ByVal ds As DataSet)
        Dim arrValue() As String = Nothing
        Dim dr As DataRow
        Dim itx As ListViewItem
        Dim sICD10_2 As String = ""
        Dim iTotalrecord As Integer

        Try
            ListView6.Items.Clear()
            ListView6.BeginUpdate()
            For iTotalrecord = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iTotalrecord)
                If dr.Item("PROCEDCODE") <> "" Then
                    itx = ListView6.Items.Add(dr.Item("PROCEDCODE"))
                Else
                    itx = ListView6.Items.Add("")
                End If
                If vICD9TH = "1" Then
                    If dr.Item("DESC_THA") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_THA") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_THA"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                Else
                    If dr.Item("DESC_ENG") <> "" Then
                        If dr.Item("CSMBS") <> "" Then
                            itx.SubItems.Add(dr.Item("DESC_ENG") & " (" & dr.Item("CSMBS") & ")")
                        Else
                            itx.SubItems.Add(dr.Item("DESC_ENG"))
                        End If
                    Else
                        itx.SubItems.Add("")
                    End If
                End If

                If dr.Item("SERVICEPRICE") <> "" Then
                    itx.SubItems.Add(dr.Item("SERVICEPRICE"))
                Else
                    itx.SubItems.Add("")
                End If

                If (itx.Index Mod 2) = 0 Then itx.BackColor = Color.MintCream
            Next
            ListView6.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Returns a single code. Each selected item overwrites sPROCED_CODE in turn, so with several
    ''' selected the last one in SelectedItems wins, and with none selected sPROCED_CODE keeps its
    ''' earlier value. The form closes either way, without touching gICD2 or gProvider.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim CurrentItem As ListViewItem = Me.ListView1.SelectedItems.Item(i)
            sPROCED_CODE = CurrentItem.SubItems(0).Text
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like ListView1_DoubleClick, but reads the second tab's list.
    ''' </summary>
    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim CurrentItem As ListViewItem = Me.ListView2.SelectedItems.Item(i)
            sPROCED_CODE = CurrentItem.SubItems(0).Text
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like ListView1_DoubleClick, but reads the third tab's list.
    ''' </summary>
    Private Sub ListView3_DoubleClick(sender As Object, e As EventArgs) Handles ListView3.DoubleClick
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1
            Dim CurrentItem As ListViewItem = Me.ListView3.SelectedItems.Item(i)
            sPROCED_CODE = CurrentItem.SubItems(0).Text
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like ListView1_DoubleClick, but reads the fourth tab's list.
    ''' </summary>
    Private Sub ListView4_DoubleClick(sender As Object, e As EventArgs) Handles ListView4.DoubleClick
        For i As Integer = 0 To ListView4.SelectedItems.Count - 1
            Dim CurrentItem As ListViewItem = Me.ListView4.SelectedItems.Item(i)
            sPROCED_CODE = CurrentItem.SubItems(0).Text
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like ListView1_DoubleClick, but reads the fifth tab's list.
    ''' </summary>
    Private Sub ListView5_DoubleClick(sender As Object, e As EventArgs) Handles ListView5.DoubleClick
        For i As Integer = 0 To ListView5.SelectedItems.Count - 1
            Dim CurrentItem As ListViewItem = Me.ListView5.SelectedItems.Item(i)
            sPROCED_CODE = CurrentItem.SubItems(0).Text
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Works like ListView1_DoubleClick, but reads the sixth tab's list.
    ''' </summary>
    Private Sub ListView6_DoubleClick(sender As Object, e As EventArgs) Handles ListView6.DoubleClick
        For i As Integer = 0 To ListView6.SelectedItems.Count - 1
            Dim CurrentItem As ListViewItem = Me.ListView6.SelectedItems.Item(i)
            sPROCED_CODE = CurrentItem.SubItems(0).Text
        Next
        Me.Close()
    End Sub


    ''' <summary>
    ''' This event fires only on user choices, so the text box follows the combo without the two
    ''' handlers setting each other in a loop.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub

    ''' <summary>
    ''' Pressing Enter pushes the typed code into the combo, and any exception from that assignment
    ''' is swallowed. Without Enter the combo is not updated, but cmdSave_Click still reads the text
    ''' box.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collects the codes of checked items, not selected ones, from the list that tmpSelect names,
    ''' visiting them in list order, and appends them to gICD2 as a comma-separated string. gICD2 is
    ''' not reset here, so the codes add to what it already holds. For example, gICD2 'A' with 'B'
    ''' and 'C' checked gives 'A,B,C', and an empty gICD2 gives 'B,C'.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click

        Dim gCode As String = ""


        If tmpSelect = "0" Then 'หัตถการ-วิสัญญี
            For Each item As ListViewItem In Me.ListView1.Items
                If item.Checked Then
                    gCode = item.SubItems(0).Text
                    ' The first code starts the string and later ones are joined with a comma, so
                    ' no leading comma appears.
                    If gICD2 = "" Then
                        gICD2 = gCode
                    Else
                        gICD2 = gICD2 & "," & gCode
                    End If
                End If
            Next

        ElseIf tmpSelect = "1" Then 'ทันตกรรม
            For Each item As ListViewItem In Me.ListView2.Items
                If item.Checked Then
                    gCode = item.SubItems(0).Text
                    If gICD2 = "" Then
                        gICD2 = gCode
                    Else
                        gICD2 = gICD2 & "," & gCode
                    End If
                End If
            Next

            ' Only this branch sets sPROCEDURE_DENTAL to "1"; the other branches leave it
            ' unchanged.
            sPROCEDURE_DENTAL = "1"

        ElseIf tmpSelect = "2" Then 'แพทย์แผนไทย
            For Each item As ListViewItem In Me.ListView3.Items
                If item.Checked Then
                    gCode = item.SubItems(0).Text
                    If gICD2 = "" Then
                        gICD2 = gCode
                    Else
                        gICD2 = gICD2 & "," & gCode
                    End If
                End If
            Next

        ElseIf tmpSelect = "3" Then 'กายภาพบำบัด
            For Each item As ListViewItem In Me.ListView4.Items
                If item.Checked Then
                    gCode = item.SubItems(0).Text
                    If gICD2 = "" Then
                        gICD2 = gCode
                    Else
                        gICD2 = gICD2 & "," & gCode
                    End If
                End If
            Next

        ElseIf tmpSelect = "4" Then 'รังสีวิทยา
            For Each item As ListViewItem In Me.ListView5.Items
                If item.Checked Then
                    gCode = item.SubItems(0).Text
                    If gICD2 = "" Then
                        gICD2 = gCode
                    Else
                        gICD2 = gICD2 & "," & gCode
                    End If
                End If
            Next
        End If

        ' The provider is taken from the text box, so a code typed without pressing Enter is saved
        ' even if the combo shows a different provider.
        gProvider = txtPROVIDER.Text
        Me.Close()
    End Sub
End Class
