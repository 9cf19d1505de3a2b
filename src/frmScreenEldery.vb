''' <summary>
''' This form lets the user pick at most one option in each of eight groups, shows the chosen codes
''' with their looked-up descriptions in a two-column list, and then saves each listed code as a row
''' of m_specialpp. cmdDrugAdd_Click first calls SaveData to copy the checked options into the
''' tmpCODE fields, then rebuilds ListView2 from those fields. cmdSAVE_Click reads the codes back
''' from ListView2, not from the fields, so it saves only what the last add click listed. If add was
''' never clicked, the list is empty and saving inserts nothing before the form closes.
''' </summary>
Public Class frmScreenEldery
#Region "Declare"
    ''' <summary>
    ''' Each tmpCODE field holds the code chosen in one group, from tmpCODE1 for the first group to
    ''' tmpCODE8 for the last. An empty string means that group has no choice yet and gets no row in
    ''' the list.
    ''' </summary>
    Dim tmpCODE1 As String = ""
    Dim tmpCODE2 As String = ""
    Dim tmpCODE3 As String = ""
    Dim tmpCODE4 As String = ""
    Dim tmpCODE5 As String = ""
    Dim tmpCODE6 As String = ""
    Dim tmpCODE7 As String = ""
    Dim tmpCODE8 As String = ""
#End Region

    ''' <summary>
    ''' Sets up the code column (60 px, centred) and the description column (850 px). The Details
    ''' view set below is what makes these columns visible.
    ''' </summary>
    Private Sub frmScreenEldery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView2
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย ", 850, HorizontalAlignment.Left)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdDrugAdd_Click(sender As Object, e As EventArgs) Handles cmdDrugAdd.Click

        ' The list is cleared before refilling, so repeated add clicks do not duplicate rows.
        ' SaveData must run before the blocks below, because they read only the tmpCODE fields.
        ListView2.Items.Clear()
        Call SaveData()

        ' Each of the eight blocks adds one row only when its field is non-empty, so the list
        ' holds 0 to 8 rows, always in group order. The description comes from
        ' SELECT_NAME_PPSPECIAL for that code.
        If tmpCODE1 <> "" Then
            Dim Item1 As ListViewItem = New ListViewItem
            ' With item styling turned off, sub-items keep their own colours, which is why each
            ' sub-item's BackColor is set separately below.
            Item1.UseItemStyleForSubItems = False
            Item1.Text = tmpCODE1
            Item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE1))
            ListView2.Items.Add(Item1)

            ' The test depends only on the new item's index, not on i, so it acts like one check:
            ' rows at even indexes are shaded Honeydew. For example, if group 1 is empty and
            ' groups 2 and 3 are chosen, group 2's row gets index 0 and is shaded, and group 3's
            ' row gets index 1 and is not.
            For i = 0 To ListView2.Items.Count - 1
                If Item1.Index Mod 2 = 0 Then
                    Item1.BackColor = Color.Honeydew
                    Item1.SubItems(0).BackColor = Color.Honeydew
                    Item1.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        If tmpCODE2 <> "" Then
            Dim Item2 As ListViewItem = New ListViewItem
            Item2.UseItemStyleForSubItems = False
            Item2.Text = tmpCODE2
            Item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE2))
            ListView2.Items.Add(Item2)
            For i = 0 To ListView2.Items.Count - 1
                If Item2.Index Mod 2 = 0 Then
                    Item2.BackColor = Color.Honeydew
                    Item2.SubItems(0).BackColor = Color.Honeydew
                    Item2.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        If tmpCODE3 <> "" Then
            Dim Item3 As ListViewItem = New ListViewItem
            Item3.UseItemStyleForSubItems = False
            Item3.Text = tmpCODE3
            Item3.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE3))
            ListView2.Items.Add(Item3)
            For i = 0 To ListView2.Items.Count - 1
                If Item3.Index Mod 2 = 0 Then
                    Item3.BackColor = Color.Honeydew
                    Item3.SubItems(0).BackColor = Color.Honeydew
                    Item3.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        If tmpCODE4 <> "" Then
            Dim Item4 As ListViewItem = New ListViewItem
            Item4.UseItemStyleForSubItems = False
            Item4.Text = tmpCODE4
            Item4.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE4))
            ListView2.Items.Add(Item4)
            For i = 0 To ListView2.Items.Count - 1
                If Item4.Index Mod 2 = 0 Then
                    Item4.BackColor = Color.Honeydew
                    Item4.SubItems(0).BackColor = Color.Honeydew
                    Item4.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        If tmpCODE5 <> "" Then
            Dim Item5 As ListViewItem = New ListViewItem
            Item5.UseItemStyleForSubItems = False
            Item5.Text = tmpCODE5
            Item5.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE5))
            ListView2.Items.Add(Item5)
            For i = 0 To ListView2.Items.Count - 1
                If Item5.Index Mod 2 = 0 Then
                    Item5.BackColor = Color.Honeydew
                    Item5.SubItems(0).BackColor = Color.Honeydew
                    Item5.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        If tmpCODE6 <> "" Then
            Dim Item6 As ListViewItem = New ListViewItem
            Item6.UseItemStyleForSubItems = False
            Item6.Text = tmpCODE6
            Item6.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE6))
            ListView2.Items.Add(Item6)
            For i = 0 To ListView2.Items.Count - 1
                If Item6.Index Mod 2 = 0 Then
                    Item6.BackColor = Color.Honeydew
                    Item6.SubItems(0).BackColor = Color.Honeydew
                    Item6.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        If tmpCODE7 <> "" Then
            Dim Item7 As ListViewItem = New ListViewItem
            Item7.UseItemStyleForSubItems = False
            Item7.Text = tmpCODE7
            Item7.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE7))
            ListView2.Items.Add(Item7)
            For i = 0 To ListView2.Items.Count - 1
                If Item7.Index Mod 2 = 0 Then
                    Item7.BackColor = Color.Honeydew
                    Item7.SubItems(0).BackColor = Color.Honeydew
                    Item7.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        If tmpCODE8 <> "" Then
            Dim Item8 As ListViewItem = New ListViewItem
            Item8.UseItemStyleForSubItems = False
            Item8.Text = tmpCODE8
            Item8.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PPSPECIAL(tmpCODE8))
            ListView2.Items.Add(Item8)
            For i = 0 To ListView2.Items.Count - 1
                If Item8.Index Mod 2 = 0 Then
                    Item8.BackColor = Color.Honeydew
                    Item8.SubItems(0).BackColor = Color.Honeydew
                    Item8.SubItems(1).BackColor = Color.Honeydew
                End If
            Next
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' For each group, the If/ElseIf chain keeps the first checked option in the order written. If
    ''' no option in a group is checked, that field keeps its previous value and is not cleared.
    ''' </summary>
    Private Sub SaveData()
        ' Groups 1 and 8 have two options each, and groups 2 to 7 have three.
        If opt1B1260.Checked = True Then
            tmpCODE1 = "1B1260"
        ElseIf opt1B1261.Checked = True Then
            tmpCODE1 = "1B1261"
        End If

        If opt1B1220.Checked = True Then
            tmpCODE2 = "1B1220"
        ElseIf opt1B1221.Checked = True Then
            tmpCODE2 = "1B1221"
        ElseIf opt1B1223.Checked = True Then
            tmpCODE2 = "1B1223"
        End If

        If opt1B1270.Checked = True Then
            tmpCODE3 = "1B1270"
        ElseIf opt1B1271.Checked = True Then
            tmpCODE3 = "1B1271"
        ElseIf opt1B1272.Checked = True Then
            tmpCODE3 = "1B1272"
        End If

        If opt1B1200.Checked = True Then
            tmpCODE4 = "1B1200"
        ElseIf opt1B1201.Checked = True Then
            tmpCODE4 = "1B1201"
        ElseIf opt1B1202.Checked = True Then
            tmpCODE4 = "1B1202"
        End If

        If opt1B1240.Checked = True Then
            tmpCODE5 = "1B1240"
        ElseIf opt1B1241.Checked = True Then
            tmpCODE5 = "1B1241"
        ElseIf opt1B1242.Checked = True Then
            tmpCODE5 = "1B1242"
        End If

        If opt1B1243.Checked = True Then
            tmpCODE6 = "1B1243"
        ElseIf opt1B1244.Checked = True Then
            tmpCODE6 = "1B1244"
        ElseIf opt1B1245.Checked = True Then
            tmpCODE6 = "1B1245"
        End If

        If opt1B1250.Checked = True Then
            tmpCODE7 = "1B1250"
        ElseIf opt1B1251.Checked = True Then
            tmpCODE7 = "1B1251"
        ElseIf opt1B1252.Checked = True Then
            tmpCODE7 = "1B1252"
        End If

        If opt1B1284.Checked = True Then
            tmpCODE8 = "1B1284"
        ElseIf opt1B1285.Checked = True Then
            tmpCODE8 = "1B1285"
        End If

    End Sub

    ''' <summary>
    ''' This only acts when the box becomes checked, by checking the first option of all eight
    ''' groups. Unchecking the box leaves the options as they are.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            opt1B1260.Checked = True
            opt1B1220.Checked = True
            opt1B1270.Checked = True
            opt1B1200.Checked = True
            opt1B1240.Checked = True
            opt1B1243.Checked = True
            opt1B1250.Checked = True
            opt1B1284.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Doubles backslashes first, then single quotes, so a value can sit inside the single-quoted
    ''' SQL literals built below. For example, O'Neil becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    Private Sub cmdSAVE_Click(sender As Object, e As EventArgs) Handles cmdSAVE.Click

        ' The service date is formatted as yyyyMMdd, then 543 is subtracted from its year part and
        ' the month-day part is appended. For example, 25670115 gives 2567 - 543 = 2024, so the
        ' result is 20240115.
        Dim SysDate_s As String = CDate(sDATE_SERV).ToString("yyyyMMdd")
        SysDate_s = (CDbl(SysDate_s.ToString.Substring(0, 4)) - 543) & SysDate_s.ToString.Substring(4, 4)

        Dim HospCode_s As String = sPROVIDER
        ' The same year arithmetic is applied to MySQL_Sysdate's text, keeping its next 10
        ' characters after the year. That text must therefore be at least 14 characters long.
        ' MySQL_Sysdate is called twice, once for each part.
        Dim D_Update_s As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ' For each listed code, this looks for a row with the same PID, service date and code
        ' whose STATUS_AF is not '8'. A new row is inserted only when none exists, so saving twice
        ' on the same day does not duplicate codes. Inserted rows use vHcode for both HOSPCODE and
        ' PPSPLACE, sPROVIDER as PROVIDER, and STATUS_AF '2'.
        For i = 0 To ListView2.Items.Count - 1
            Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_specialpp ", " WHERE PID = '" & SqlText(pPID) & "' AND DATE_SERV = '" & SqlText(SysDate_s) & "' AND PPSPECIAL = '" & SqlText(ListView2.Items(i).SubItems(0).Text) & "' AND STATUS_AF <> '8'")
            If dss.Tables(0).Rows.Count = 0 Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", _
                                                     "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','" & SqlText(SysDate_s) & "','" & SqlText(sSERVPLACE) & "','" & SqlText(ListView2.Items(i).SubItems(0).Text) & "','" & SqlText(vHcode) & "','" & SqlText(HospCode_s) & "','" & SqlText(D_Update_s) & "','" & SqlText(vUSERID) & "','2'")
            End If
        Next


        ' The form closes after the loop whether or not any row was inserted. An exception from a
        ' query or an insert leaves the method before this line, so the form stays open in that
        ' case.
        Me.Close()

    End Sub
End Class
