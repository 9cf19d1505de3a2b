' Guides the user through a yes/no question tree to pick ICD-10 codes. On load, ListView1 is
' filled with guideline groups from l_icd_guide_group, filtered by the radio buttons and by gPdx.
' Clicking a group loads its first question from l_icd_guide. cmdYes_Click and cmdNo_Click walk
' the tree by extending a path of Y and N letters held in form fields, and place the resulting
' codes in lblCODE (a single code) or in ListView2 (several). ListView3 offers checkable choices
' that Button2_Click turns into codes, and Button1_Click returns the chosen codes through the
' globals gPdxCode and gICD2 and closes the form.
Imports FenvaTro.ClsBusiness.Lc_Business
Public Class frmICD10Guideline
    ''' <summary>
    ''' tmpCODE holds the CODE_GROUP of the clicked group and keys every l_icd_guide query. tmpCODE2
    ''' holds the CODE_ID of the ListView3 item that Button2_Click hands to AddDx.
    ''' </summary>
    Dim tmpCODE As String = "", tmpCODE2 As String = ""
    ''' <summary>
    ''' tmpCODENY is the answer path inside the current sub group, one letter per answer (for
    ''' example "YN" after Yes then No), and is empty at a sub group's first question. tmpSubGroup
    ''' is the two-digit CODE_SUB_GROUP being walked.
    ''' </summary>
    Dim tmpCODENY As String = "", tmpSubGroup As String = ""
    ''' <summary>
    ''' icdTHAI is passed to SELECT_NAME_ICD10 for every description lookup and is set in the Load
    ''' handler from vICD10TH.
    ''' </summary>
    Dim icdTHAI As String = "0", icdTHAI2 As String = "0"
    ''' <summary>
    ''' tmpICD_TYPE is the ICD column of the row reached by the previous answer and decides how the
    ''' next answer shows codes. tmpQ keeps text saved by an X or Z step so that later steps show it
    ''' instead of their own text.
    ''' </summary>
    Dim tmpICD_TYPE As String = "", tmpQ As String = ""
    ''' <summary>
    ''' tmpPDX is the PDX flag of the clicked group. "N" makes Button1_Click put every listed code
    ''' into gICD2 instead of taking the first one as gPdxCode.
    ''' </summary>
    Dim tmpPDX As String = ""

    Private Sub frmICD10Guideline_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' ListView3, its label and Button2 are shown only when a step of ICD type "2" offers a
        ' list of choices.
        ListView3.Visible = False
        Label1.Visible = False
        Button2.Visible = False
        Label3.Text = ""
        ' When vICD10TH is "1", icdTHAI is "1". Any other value gives "0", and icdTHAI2 is always
        ' set to the opposite.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If
        
        ' The answer buttons stay off until a group with a first question is clicked, so
        ' tmpSubGroup holds a number before cmdNo_Click converts it.
        cmdNo.Enabled = False
        cmdYes.Enabled = False
        ' Columns of width 0 are hidden but hold values that are read back by index. ListView1
        ' sub-item 0 is CODE_GROUP and 3 is PDX, and ListView3 sub-items 2 to 4 are CODE_ID,
        ' ICD_ADD and ICD_SQL. Reordering these columns would break ListView1_Click and
        ' Button2_Click.
        With ListView1
            .Columns.Add("CODE", 0, HorizontalAlignment.Center)
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("กรอบแนวทางการบันทึก", 300, HorizontalAlignment.Left)
            .Columns.Add("PDX", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 400, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("ลำดับ", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 400, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Left)
            .Columns.Add("CODE_ADD", 0, HorizontalAlignment.Left)
            .Columns.Add("CODE_SQL", 0, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        Showdata()
    End Sub

    ''' <summary>
    ''' Rebuilds the group list from the checked radio button. RadioButton1 lists TYPE 1 to 4, while
    ''' RadioButton2, 3, 4 and 5 list TYPE 1, 3, 2 and 4 respectively.
    ''' </summary>
    Private Sub Showdata()
        Dim dsData As DataSet
        Dim WhereStr As String = ""
        If RadioButton1.Checked = True Then
            WhereStr = " TYPE IN('1','2','3','4') "
        ElseIf RadioButton2.Checked = True Then
            WhereStr = "  TYPE = '1' "
        ElseIf RadioButton3.Checked = True Then
            WhereStr = "  TYPE = '3' "
        ElseIf RadioButton4.Checked = True Then
            WhereStr = " TYPE = '2' "
        ElseIf RadioButton5.Checked = True Then
            WhereStr = "  TYPE = '4' "
        End If
        ' When gPdx is "1", only groups flagged PDX = 'Y' are listed. In both cases the groups are
        ' ordered by CODE_GROUP.
        If gPdx = "1" Then
            dsData = SELECT_TABLE("*", "l_icd_guide_group", " WHERE PDX = 'Y' AND " & WhereStr & " ORDER BY CODE_GROUP")
            DisplayData(dsData)
        Else
            dsData = SELECT_TABLE("*", "l_icd_guide_group", " WHERE " & WhereStr & " ORDER BY CODE_GROUP")
            DisplayData(dsData)
        End If
    End Sub
    ''' <summary>
    ''' Refills ListView1 from the first table of the data set between BeginUpdate and EndUpdate,
    ''' numbering rows from 1.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)


        Dim myColor As Color
        Dim spl() As String = Nothing
        Cursor.Current = Cursors.WaitCursor

        Dim myRow As DataRow
        Dim myItem As ListViewItem
        Dim v As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For v = 0 To ds.Tables(0).Rows.Count - 1
                myRow = ds.Tables(0).Rows(v)
                'Code
                myItem = ListView1.Items.Add(myRow("CODE_GROUP"))
                myItem.SubItems.Add((v + 1).ToString("0"))
                ' A null description is shown as "-".
                If IsDBNull(myRow("CODE_DESC")) = False Then
                    myItem.SubItems.Add(myRow("CODE_DESC"))
                Else
                    myItem.SubItems.Add("-")
                End If
                myItem.SubItems.Add(myRow("PDX"))


                ' Items at even indexes (0, 2, 4 and so on) get an Ivory background, which stripes
                ' the rows.
                If (myItem.Index Mod 2) = 0 Then
                    myItem.BackColor = Color.Ivory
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
    ''' Starts a new walk for the clicked group. If several items are selected the last one wins,
    ''' and with no selection the previous group's values stay.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer
        Dim li As ListViewItem
        Dim dsData As DataSet
        For i = 0 To ListView1.SelectedItems.Count - 1
            li = ListView1.SelectedItems.Item(i)
            tmpCODE = li.SubItems.Item(0).Text
            Label3.Text = li.SubItems.Item(2).Text
            tmpPDX = li.SubItems.Item(3).Text
        Next

        ' A group's first question is the row in sub group "01" with an empty answer path.
        dsData = SELECT_TABLE("CODE_GROUP,CODE_SUB_GROUP,CODE_NY,CODE_ORDER,CODE_ID,END_PROCESS,DATA_TEXT,ICD", _
                              "l_icd_guide", _
                              " WHERE CODE_GROUP = '" & tmpCODE & "' AND CODE_SUB_GROUP = '01' AND IFNULL(CODE_NY,'') = '' ")
        ' This row's ICD value goes into tmpICD_TYPE so the first answer knows how to show codes.
        ' If no row exists, the question text is cleared and the buttons keep their earlier state.
        If dsData.Tables(0).Rows.Count > 0 Then
            lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
            tmpSubGroup = dsData.Tables(0).Rows(0)("CODE_SUB_GROUP")
            tmpICD_TYPE = dsData.Tables(0).Rows(0)("ICD")
            cmdNo.Enabled = True
            cmdYes.Enabled = True
        Else
            lblQ.Text = ""
        End If
        ' Clears the path, the pending text and every result area so nothing from an earlier group
        ' carries into the new walk.
        tmpCODENY = ""
        lblCODE.Text = ""
        lblCode_Desc.Text = ""
        ListView2.Items.Clear()
        ListView3.Items.Clear()
        ListView3.Visible = False
        Label1.Visible = False
        Button2.Visible = False
        tmpQ = ""
    End Sub

    ''' <summary>
    ''' Advances the walk on a Yes answer: it appends "Y" to the path and reads the l_icd_guide row
    ''' for that path in the current group and sub group. For example, from the first question the
    ''' path becomes "Y", and after a later Yes it becomes "YY".
    ''' </summary>
    Private Sub cmdYes_Click(sender As System.Object, e As System.EventArgs) Handles cmdYes.Click
        Dim dsData, dsSql As DataSet
        Dim tmpCode_ID As String
        If tmpCODENY = "" Then
            tmpCODENY = "Y"
        Else
            tmpCODENY = tmpCODENY & "Y"
        End If
        dsData = SELECT_TABLE("CODE_GROUP,CODE_SUB_GROUP,IFNULL(CODE_NY,'') AS CODE_NY,CODE_ORDER,CODE_ID,END_PROCESS,DATA_TEXT,ICD,IFNULL(ICD_ADD,'') AS ICD_ADD,IFNULL(ICD_SQL,'') AS ICD_SQL", _
                              "l_icd_guide", _
                              " WHERE CODE_GROUP = '" & tmpCODE & "' AND CODE_SUB_GROUP = '" & tmpSubGroup & "' AND IFNULL(CODE_NY,'') = '" & tmpCODENY & "'")
        ' If no row matches, nothing on screen changes, but tmpCODENY keeps the added letter.
        If dsData.Tables(0).Rows.Count > 0 Then
            tmpCODENY = dsData.Tables(0).Rows(0)("CODE_NY")
            ' END_PROCESS decides the step. "Y" ends the walk and disables both buttons, and "N"
            ' asks another question. "X" shows its text, saves it with an extra instruction line
            ' in tmpQ and leaves only Yes enabled. "Z" only saves tmpQ. Once tmpQ is set, "Y" and
            ' "N" steps show it instead of their own DATA_TEXT.
            If dsData.Tables(0).Rows(0)("END_PROCESS") = "Y" Then
                If tmpQ = "" Then
                    lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
                Else
                    lblQ.Text = tmpQ
                End If
                cmdNo.Enabled = False
                cmdYes.Enabled = False
            ElseIf dsData.Tables(0).Rows(0)("END_PROCESS") = "N" Then
                If tmpQ = "" Then
                    lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
                Else
                    lblQ.Text = tmpQ
                End If
            ElseIf dsData.Tables(0).Rows(0)("END_PROCESS") = "X" Then
                lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
                tmpQ = dsData.Tables(0).Rows(0)("DATA_TEXT") & vbCrLf & "ให้รหัสหรือเลือกรายการ"
                cmdNo.Enabled = False
            ElseIf dsData.Tables(0).Rows(0)("END_PROCESS") = "Z" Then
                tmpQ = dsData.Tables(0).Rows(0)("DATA_TEXT") & vbCrLf & "ให้รหัสหรือเลือกรายการ"
            End If
            ' tmpICD_TYPE still holds the ICD value of the previous row here and is replaced only
            ' after codes are shown, so each row's ICD governs the answer that follows it.
            If tmpICD_TYPE = "1" Then
                ListView3.Visible = False
                Label1.Visible = False
                tmpCode_ID = ""
                If IsDBNull(dsData.Tables(0).Rows(0)("CODE_ID")) = False Then tmpCode_ID = dsData.Tables(0).Rows(0)("CODE_ID")
                ' For type "1", the row's CODE_ID maps to codes in l_icd_guide_code. Exactly one
                ' code goes to lblCODE with its description, and any other count is appended to
                ' ListView2 with striped rows. A null CODE_ID searches for an empty id.
                dsSql = SELECT_TABLE("*", "l_icd_guide_code", " WHERE CODE_ID = '" & tmpCode_ID & "'")
                If dsSql.Tables(0).Rows.Count = 1 Then
                    lblCODE.Text = dsSql.Tables(0).Rows(0)("ICD10")
                    lblCode_Desc.Text = SELECT_NAME_ICD10(lblCODE.Text, icdTHAI)
                Else
                    For k As Integer = 0 To dsSql.Tables(0).Rows.Count - 1
                        Dim item2 As New ListViewItem()

                        item2.UseItemStyleForSubItems = False
                        item2.Text = dsSql.Tables(0).Rows(k)("ICD10")
                        item2.SubItems.Add(SELECT_NAME_ICD10(dsSql.Tables(0).Rows(k)("ICD10"), icdTHAI))
                        ListView2.Items.Add(item2)
                        For i As Integer = 0 To ListView2.Items.Count - 1
                            If (item2.Index Mod 2) = 0 Then
                                item2.BackColor = Color.Honeydew
                                item2.SubItems(0).BackColor = Color.Honeydew
                                item2.SubItems(1).BackColor = Color.Honeydew
                            End If
                        Next
                    Next
                End If

            ElseIf tmpICD_TYPE = "2" Then
                ' For type "2", every ending row (END_PROCESS 'Y') stored under exactly this path
                ' is offered in ListView3, ordered by CODE_ORDER, for the user to check and add
                ' with Button2.
                ListView3.Visible = True
                Label1.Visible = True
                Button2.Visible = True
                dsSql = SELECT_TABLE("CODE_GROUP,CODE_SUB_GROUP,IFNULL(CODE_NY,'') AS CODE_NY,CODE_ORDER,CODE_ID,END_PROCESS,DATA_TEXT,ICD,IFNULL(ICD_ADD,'') AS ICD_ADD,IFNULL(ICD_SQL,'') AS ICD_SQL", _
                              "l_icd_guide", _
                              " WHERE CODE_GROUP = '" & tmpCODE & "' AND CODE_SUB_GROUP = '" & tmpSubGroup & "' AND CODE_NY = '" & tmpCODENY & "' AND END_PROCESS = 'Y' ORDER BY CODE_ORDER ")
                If dsSql.Tables(0).Rows.Count > 0 Then
                    Call DisplayData2(dsSql)
                End If
            End If
            tmpICD_TYPE = dsData.Tables(0).Rows(0)("ICD")
            ' X and Z steps answer Yes on their own by calling this handler again. This repeats
            ' until a row of another kind is reached or no row matches. That nested step,
            ' including any dialog it opens, runs before this row's ICD_ADD check below.
            If dsData.Tables(0).Rows(0)("END_PROCESS") = "X" Or dsData.Tables(0).Rows(0)("END_PROCESS") = "Z" Then
                cmdYes_Click(cmdYes, New System.EventArgs())
            End If
            ' When ICD_ADD is "1", a second selection dialog opens. The row's ICD_SQL is handed
            ' over in gICDSQL, and the dialog's comma-separated result comes back in gICD, is
            ' listed in ListView2 and then cleared. With RadioButton5 checked, groups 050 and 054
            ' to 057 use the same dialog, while other groups use frmICD10Guideline3, whose gICD is
            ' shown in lblCODE with its description.
            If dsData.Tables(0).Rows(0)("ICD_ADD") = "1" And RadioButton5.Checked = False Then
                gICDSQL = dsData.Tables(0).Rows(0)("ICD_SQL")
                Dim frm As New frmICD10Guideline2
                frm.ShowDialog()
                TextBox1.Text = gICD
                Call LoadValidateResult(gICD)
                gICD = ""
            ElseIf dsData.Tables(0).Rows(0)("ICD_ADD") = "1" And RadioButton5.Checked = True And (tmpCODE = "050" Or tmpCODE = "054" Or tmpCODE = "055" Or tmpCODE = "056" Or tmpCODE = "057") Then
                gICDSQL = dsData.Tables(0).Rows(0)("ICD_SQL")
                Dim frm As New frmICD10Guideline2
                frm.ShowDialog()
                TextBox1.Text = gICD
                Call LoadValidateResult(gICD)
                gICD = ""
            ElseIf dsData.Tables(0).Rows(0)("ICD_ADD") = "1" And RadioButton5.Checked = True Then
                gICDSQL = dsData.Tables(0).Rows(0)("ICD_SQL")
                Dim frm As New frmICD10Guideline3
                frm.ShowDialog()
                lblCODE.Text = gICD
                lblCode_Desc.Text = SELECT_NAME_ICD10(lblCODE.Text, icdTHAI)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Advances the walk on a No answer. At a sub group's first question (empty path), No moves to
    ''' the next sub group, for example "01" becomes 1+1 = 2 formatted as "02", and looks up its
    ''' first question. Deeper in the tree, No appends "N" to the path, so "Y" becomes "YN".
    ''' </summary>
    Private Sub cmdNo_Click(sender As System.Object, e As System.EventArgs) Handles cmdNo.Click
        Dim dsData, dsSql As DataSet
        Dim tmpCode_ID As String
        If tmpCODENY = "" Then
            ' CDbl needs tmpSubGroup to be numeric, which holds once a group's first question has
            ' been loaded.
            tmpSubGroup = (CDbl(tmpSubGroup) + 1).ToString("00")
        End If
        If tmpCODENY.Length > 0 Then tmpCODENY = tmpCODENY & "N"
        dsData = SELECT_TABLE("CODE_GROUP,CODE_SUB_GROUP,IFNULL(CODE_NY,'') AS CODE_NY,CODE_ORDER,CODE_ID,END_PROCESS,DATA_TEXT,ICD,IFNULL(ICD_ADD,'') AS ICD_ADD,IFNULL(ICD_SQL,'') AS ICD_SQL", _
                              "l_icd_guide", _
                              " WHERE CODE_GROUP = '" & tmpCODE & "' AND CODE_SUB_GROUP = '" & tmpSubGroup & "' AND (IFNULL(CODE_NY,'') = '" & tmpCODENY & "') ")
        ' Unlike the Yes handler, this one takes the sub group from the row and re-enables both
        ' buttons before END_PROCESS is applied, and clears the question text when no row matches.
        If dsData.Tables(0).Rows.Count > 0 Then
            tmpCODENY = dsData.Tables(0).Rows(0)("CODE_NY")
            'Q
            lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
            tmpSubGroup = dsData.Tables(0).Rows(0)("CODE_SUB_GROUP")
            cmdNo.Enabled = True
            cmdYes.Enabled = True
            ' END_PROCESS values are handled the same way as in cmdYes_Click.
            If dsData.Tables(0).Rows(0)("END_PROCESS") = "Y" Then
                If tmpQ = "" Then
                    lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
                Else
                    lblQ.Text = tmpQ
                End If
                cmdNo.Enabled = False
                cmdYes.Enabled = False
            ElseIf dsData.Tables(0).Rows(0)("END_PROCESS") = "N" Then
                If tmpQ = "" Then
                    lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
                Else
                    lblQ.Text = tmpQ
                End If
            ElseIf dsData.Tables(0).Rows(0)("END_PROCESS") = "X" Then
                lblQ.Text = dsData.Tables(0).Rows(0)("DATA_TEXT")
                tmpQ = dsData.Tables(0).Rows(0)("DATA_TEXT") & vbCrLf & "ให้รหัสหรือเลือกรายการ"
                cmdNo.Enabled = False
            ElseIf dsData.Tables(0).Rows(0)("END_PROCESS") = "Z" Then
                tmpQ = dsData.Tables(0).Rows(0)("DATA_TEXT") & vbCrLf & "ให้รหัสหรือเลือกรายการ"
            End If
            ' Codes are shown by the previous row's ICD type just as in cmdYes_Click: type "1"
            ' fills lblCODE or ListView2, and type "2" fills ListView3.
            If tmpICD_TYPE = "1" Then
                ListView3.Visible = False
                Label1.Visible = False
                tmpCode_ID = ""
                If IsDBNull(dsData.Tables(0).Rows(0)("CODE_ID")) = False Then tmpCode_ID = dsData.Tables(0).Rows(0)("CODE_ID")
                dsSql = SELECT_TABLE("*", "l_icd_guide_code", " WHERE CODE_ID = '" & tmpCode_ID & "'")
                If dsSql.Tables(0).Rows.Count = 1 Then
                    lblCODE.Text = dsSql.Tables(0).Rows(0)("ICD10")
                    lblCode_Desc.Text = SELECT_NAME_ICD10(lblCODE.Text, icdTHAI)
                Else
                    For k As Integer = 0 To dsSql.Tables(0).Rows.Count - 1
                        Dim item2 As New ListViewItem()

                        item2.UseItemStyleForSubItems = False
                        item2.Text = dsSql.Tables(0).Rows(k)("ICD10")
                        item2.SubItems.Add(SELECT_NAME_ICD10(dsSql.Tables(0).Rows(k)("ICD10"), icdTHAI))
                        ListView2.Items.Add(item2)
                        For i As Integer = 0 To ListView2.Items.Count - 1
                            If (item2.Index Mod 2) = 0 Then
                                item2.BackColor = Color.Honeydew
                                item2.SubItems(0).BackColor = Color.Honeydew
                                item2.SubItems(1).BackColor = Color.Honeydew
                            End If
                        Next
                    Next
                End If

            ElseIf tmpICD_TYPE = "2" Then
                ListView3.Visible = True
                Label1.Visible = True
                Button2.Visible = True
                dsSql = SELECT_TABLE("CODE_GROUP,CODE_SUB_GROUP,IFNULL(CODE_NY,'') AS CODE_NY,CODE_ORDER,CODE_ID,END_PROCESS,DATA_TEXT,ICD,IFNULL(ICD_ADD,'') AS ICD_ADD,IFNULL(ICD_SQL,'') AS ICD_SQL", _
                              "l_icd_guide", _
                              " WHERE CODE_GROUP = '" & tmpCODE & "' AND CODE_SUB_GROUP = '" & tmpSubGroup & "' AND CODE_NY = '" & tmpCODENY & "' AND END_PROCESS = 'Y' ORDER BY CODE_ORDER")
                If dsSql.Tables(0).Rows.Count > 0 Then
                    Call DisplayData2(dsSql)
                End If
            End If
            tmpICD_TYPE = dsData.Tables(0).Rows(0)("ICD")
            ' Here only an X step answers Yes on its own; a Z step waits for the user.
            If dsData.Tables(0).Rows(0)("END_PROCESS") = "X" Then
                cmdYes_Click(cmdYes, New System.EventArgs())
            End If
            ' The same three-way dialog choice on ICD_ADD is made as in cmdYes_Click.
            If dsData.Tables(0).Rows(0)("ICD_ADD") = "1" And RadioButton5.Checked = False Then
                gICDSQL = dsData.Tables(0).Rows(0)("ICD_SQL")
                Dim frm As New frmICD10Guideline2
                frm.ShowDialog()
                TextBox1.Text = gICD
                Call LoadValidateResult(gICD)
                gICD = ""
            ElseIf dsData.Tables(0).Rows(0)("ICD_ADD") = "1" And RadioButton5.Checked = True And (tmpCODE = "050" Or tmpCODE = "054" Or tmpCODE = "055" Or tmpCODE = "056" Or tmpCODE = "057") Then
                gICDSQL = dsData.Tables(0).Rows(0)("ICD_SQL")
                Dim frm As New frmICD10Guideline2
                frm.ShowDialog()
                TextBox1.Text = gICD
                Call LoadValidateResult(gICD)
                gICD = ""
            ElseIf dsData.Tables(0).Rows(0)("ICD_ADD") = "1" And RadioButton5.Checked = True Then
                gICDSQL = dsData.Tables(0).Rows(0)("ICD_SQL")
                Dim frm As New frmICD10Guideline3
                frm.ShowDialog()
                lblCODE.Text = gICD
                lblCode_Desc.Text = SELECT_NAME_ICD10(lblCODE.Text, icdTHAI)
            End If
        Else
            lblQ.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Refills ListView3 with numbered choices. Nulls become empty strings so every item has
    ''' exactly five columns, which keeps CODE_ID, ICD_ADD and ICD_SQL at sub-items 2, 3 and 4 for
    ''' Button2_Click.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim myColor As Color
        Dim spl() As String = Nothing
        Cursor.Current = Cursors.WaitCursor

        Dim myRow As DataRow
        Dim myItem As ListViewItem
        Dim v As Integer
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For v = 0 To ds.Tables(0).Rows.Count - 1
                myRow = ds.Tables(0).Rows(v)
                myItem = ListView3.Items.Add((v + 1).ToString("0"))
                If IsDBNull(myRow("DATA_TEXT")) = False Then
                    myItem.SubItems.Add(myRow("DATA_TEXT"))
                Else
                    myItem.SubItems.Add("")
                End If
                If IsDBNull(myRow("CODE_ID")) = False Then
                    myItem.SubItems.Add(myRow("CODE_ID"))
                Else
                    myItem.SubItems.Add("")
                End If
                If IsDBNull(myRow("ICD_ADD")) = False Then
                    myItem.SubItems.Add(myRow("ICD_ADD"))
                Else
                    myItem.SubItems.Add("")
                End If
                If IsDBNull(myRow("ICD_SQL")) = False Then
                    myItem.SubItems.Add(myRow("ICD_SQL"))
                Else
                    myItem.SubItems.Add("")
                End If

                If (myItem.Index Mod 2) = 0 Then
                    myItem.BackColor = Color.Ivory
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Appends to ListView2 the codes that l_icd_guide_code lists for tmpCODE2, with their
    ''' descriptions and striped rows.
    ''' </summary>
    Private Sub AddDx()
        Dim dsSql As DataSet
        Dim item2 As ListViewItem
        dsSql = SELECT_TABLE("*", "l_icd_guide_code", " WHERE CODE_ID = '" & tmpCODE2 & "'")
        If dsSql.Tables(0).Rows.Count > 0 Then
            For k As Integer = 0 To dsSql.Tables(0).Rows.Count - 1
                ' A code already in ListView2 ends the whole method, so codes after it in the
                ' query result are not added either. For example, with codes A, B and C where B is
                ' already listed, only A is added.
                For i As Integer = 0 To ListView2.Items.Count - 1
                    If ListView2.Items(i).Text = dsSql.Tables(0).Rows(k)("ICD10") Then
                        Exit Sub
                    End If
                Next
                item2 = New ListViewItem()

                item2.UseItemStyleForSubItems = False
                item2.Text = dsSql.Tables(0).Rows(k)("ICD10")
                item2.SubItems.Add(SELECT_NAME_ICD10(dsSql.Tables(0).Rows(k)("ICD10"), icdTHAI))
                ListView2.Items.Add(item2)
                For i As Integer = 0 To ListView2.Items.Count - 1
                    If (item2.Index Mod 2) = 0 Then
                        item2.BackColor = Color.Honeydew
                        item2.SubItems(0).BackColor = Color.Honeydew
                        item2.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView2 from the checked ListView3 choices. Each checked item sets tmpCODE2 from
    ''' its hidden CODE_ID. If its ICD_ADD is "1", the second dialog runs first with its ICD_SQL, so
    ''' any codes it returns are already listed when AddDx checks for duplicates.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim objItem As ListViewItem
        ' Clearing first means earlier results, including those added by the answer handlers, are
        ' replaced by this selection.
        ListView2.Items.Clear()
        Try
            For Each objItem In Me.ListView3.Items
                If objItem.Checked = True Then
                    tmpCODE2 = objItem.SubItems(2).Text
                    If objItem.SubItems(3).Text = "1" Then
                        gICDSQL = objItem.SubItems(4).Text
                        Dim frm As New frmICD10Guideline2
                        frm.ShowDialog()
                        TextBox1.Text = gICD
                        Call LoadValidateResult(gICD)
                        gICD = ""
                    End If
                    Call AddDx()
                End If
            Next objItem
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Lists each comma-separated code returned by a dialog in ListView2 with its description. For
    ''' example, "A01,B02" adds two rows, and an empty string adds nothing.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim arrData() As String
        Try
            If strVal = "" Then Exit Sub
            arrData = strVal.Split(",")
            For i As Integer = 0 To arrData.Length - 1
                Dim item2 As ListViewItem
                item2 = New ListViewItem()

                item2.UseItemStyleForSubItems = False
                item2.Text = arrData(i)
                item2.SubItems.Add(SELECT_NAME_ICD10(arrData(i), icdTHAI))
                ListView2.Items.Add(item2)
                For j As Integer = 0 To ListView2.Items.Count - 1
                    If (item2.Index Mod 2) = 0 Then
                        item2.BackColor = Color.Honeydew
                        item2.SubItems(0).BackColor = Color.Honeydew
                        item2.SubItems(1).BackColor = Color.Honeydew
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the result through globals and closes the form. Whenever lblCODE is set, it becomes
    ''' gPdxCode and ListView2 is ignored.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim tmpStr As String = ""
        If tmpPDX <> "N" Then
            If lblCODE.Text <> "" Then
                gPdxCode = lblCODE.Text
            Else
                ' For a group whose PDX is not "N", the first listed code becomes gPdxCode and the
                ' rest are joined onto gICD2 with commas. For example, A, B and C give gPdxCode
                ' "A" and gICD2 "B,C" when gICD2 starts empty.
                For i As Integer = 0 To ListView2.Items.Count - 1
                    Dim l1 As ListViewItem = ListView2.Items.Item(i)
                    If i = 0 Then
                        gPdxCode = l1.SubItems.Item(0).Text
                        ' A first code starting with V, W, X or Y shows an error and leaves the
                        ' form open without touching gICD2, although gPdxCode has already been
                        ' assigned.
                        If gPdxCode.Substring(0, 1) = "V" Or gPdxCode.Substring(0, 1) = "W" Or gPdxCode.Substring(0, 1) = "X" Or gPdxCode.Substring(0, 1) = "Y" Then
                            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องรหัสแรกเป็นสาเหตุภายนอก", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    ElseIf i > 0 Then
                        tmpStr = l1.SubItems.Item(0).Text
                        If gICD2 = "" Then
                            gICD2 = tmpStr
                        Else
                            gICD2 = gICD2 & "," & tmpStr
                        End If
                    End If
                Next
            End If
        Else
            If lblCODE.Text <> "" Then
                gPdxCode = lblCODE.Text
            Else
                ' For a PDX "N" group, no listed code becomes gPdxCode. Every code is appended to
                ' gICD2, which keeps any earlier content.
                For i As Integer = 0 To ListView2.Items.Count - 1
                    Dim l1 As ListViewItem = ListView2.Items.Item(i)
                    tmpStr = l1.SubItems.Item(0).Text
                    If gICD2 = "" Then
                        gICD2 = tmpStr
                    Else
                        gICD2 = gICD2 & "," & tmpStr
                    End If
                Next
            End If
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each radio button reloads only the group list; the current question, path and results stay
    ''' until another group is clicked.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        Call Showdata()
    End Sub
    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        Call Showdata()
    End Sub
    Private Sub RadioButton3_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton3.Click
        Call Showdata()
    End Sub
    Private Sub RadioButton4_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton4.Click
        Call Showdata()
    End Sub
    Private Sub RadioButton5_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton5.Click
        Call Showdata()
    End Sub
End Class
