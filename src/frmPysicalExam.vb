' Shows and edits the physical-exam part of a service record: six body-system findings coded "1",
' "2" or "3", free-text exam and diagnosis notes, and left/right visual-acuity and pinhole values
' picked from lists for the "M" or "F" unit. On load, a list of the patient's past visits is
' filled, and the edit controls are filled either from the row for sSEQ or, when sSEQ is empty,
' from shared values such as sHEENT, sExResult and sVAleft. Picking a past visit shows its stored
' results in separate read-only labels. On save, the controls are copied back into those shared
' values. The database row is updated only when sSEQ is set; otherwise the values stay in memory
' for the next opening.
Imports DPUruNet
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Globalization

''' <summary>
''' Form state comes from the controls plus the shared values (sSEQ, pPID and the s-prefixed exam
''' fields), which both Load and the save paths read and write.
''' </summary>
Public Class frmPysicalExam
    ''' <summary>
    ''' SEQ of the history row last shown by Listview1Action. It keeps its old value when no item is
    ''' selected.
    ''' </summary>
    Private tmpSEQ As String = ""

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes, so "it's" becomes "it''s". Nothing becomes an empty string. Each query and update
    ''' below that embeds free text or a SEQ passes it through here first.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Load builds the history list, binds the four VA combo boxes to the "M" unit list, and then
    ''' fills the edit controls from the database (sSEQ set) or from the shared values (sSEQ empty).
    ''' </summary>
    Private Sub frmPysicalExam_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        ' The SEQ column has width 0, so it is hidden but still carries each row's key as the item
        ' text, which Listview1Action reads back.
        With ListView1
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        'ดึงข้อมูลประวัติ
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.SEQ,B.DATE_SERV", "n_service_remark A JOIN m_service B ON(A.SEQ = B.SEQ)", " WHERE A.PID = '" & SqlText(pPID) & "' ORDER BY B.DATE_SERV DESC")

        ' The history query joins n_service_remark to m_service on SEQ for the patient pPID,
        ' newest DATE_SERV first. With no rows the list is just cleared.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

        '*********************************************************************************************************ตรวจ Visual Acuity
        Dim ds_lva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        ' Each combo box gets its own query, so each is bound to a separate DataTable. Binding one
        ' table to several combo boxes on the same form would make them share one current
        ' position, so choosing a left value would also move the right one. A combo box is bound
        ' only if its query returns rows.
        If ds_lva.Tables(0).Rows.Count > 0 Then
            With Me.cboLVA
                .DataSource = ds_lva.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim ds_rva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If ds_rva.Tables(0).Rows.Count > 0 Then
            With Me.cboRVA
                .DataSource = ds_rva.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim ds_l_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If ds_l_ph.Tables(0).Rows.Count > 0 Then
            With Me.cboL_PH
                .DataSource = ds_l_ph.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim ds_r_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If ds_r_ph.Tables(0).Rows.Count > 0 Then
            With Me.cboR_PH
                .DataSource = ds_r_ph.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        '*********************************************************************************************************ดึงข้อมูลการตรวจร่่างกาย
        If sSEQ <> "" Then
            ' IFNULL turns missing VA columns into empty strings, so the later SelectedValue
            ' assignments get a string rather than DBNull. Only the first matching row is used.
            Dim ds_exm As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DX_REMARK,EXAM,HEENT,HEART,LUNG,AB,EXT,NEURO,IFNULL(VA_UNIT,'') AS VA_UNIT,IFNULL(l_va,'') AS l_va,IFNULL(R_VA,'') AS R_VA,IFNULL(L_PH,'') AS L_PH,IFNULL(R_PH,'') AS R_PH", "n_service_remark", " WHERE SEQ = '" & SqlText(sSEQ) & "'")
            If ds_exm.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("DX_REMARK")) Then txtDx_Remark.Text = ds_exm.Tables(0).Rows(0).Item("DX_REMARK")
                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("EXAM")) Then txtExam.Text = ds_exm.Tables(0).Rows(0).Item("EXAM")
                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("HEENT")) Then
                    ' Codes "1", "2" and "3" pick the matching option. Any other value, or DBNull,
                    ' selects option 3. Each of the six body systems below follows the same rule.
                    Select Case ds_exm.Tables(0).Rows(0).Item("HEENT")
                        Case "1" : optHEENT1.Checked = True
                        Case "2" : optHEENT2.Checked = True
                        Case "3" : optHEENT3.Checked = True
                        Case Else : optHEENT3.Checked = True
                    End Select
                Else
                    optHEENT3.Checked = True
                End If

                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("HEART")) Then
                    Select Case ds_exm.Tables(0).Rows(0).Item("HEART")
                        Case "1" : optHEART1.Checked = True
                        Case "2" : optHEART2.Checked = True
                        Case "3" : optHEART3.Checked = True
                        Case Else : optHEART3.Checked = True
                    End Select
                Else
                    optHEART3.Checked = True
                End If

                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("LUNG")) Then
                    Select Case ds_exm.Tables(0).Rows(0).Item("LUNG")
                        Case "1" : optLUNG1.Checked = True
                        Case "2" : optLUNG2.Checked = True
                        Case "3" : optLUNG3.Checked = True
                        Case Else : optLUNG3.Checked = True
                    End Select
                Else
                    optLUNG3.Checked = True
                End If

                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("AB")) Then
                    Select Case ds_exm.Tables(0).Rows(0).Item("AB")
                        Case "1" : optAB1.Checked = True
                        Case "2" : optAB2.Checked = True
                        Case "3" : optAB3.Checked = True
                        Case Else : optAB3.Checked = True
                    End Select
                Else
                    optAB3.Checked = True
                End If

                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("EXT")) Then
                    Select Case ds_exm.Tables(0).Rows(0).Item("EXT")
                        Case "1" : optEXT1.Checked = True
                        Case "2" : optEXT2.Checked = True
                        Case "3" : optEXT3.Checked = True
                        Case Else : optEXT3.Checked = True
                    End Select
                Else
                    optEXT3.Checked = True
                End If

                If Not IsDBNull(ds_exm.Tables(0).Rows(0).Item("NEURO")) Then
                    Select Case ds_exm.Tables(0).Rows(0).Item("NEURO")
                        Case "1" : optNEURO1.Checked = True
                        Case "2" : optNEURO2.Checked = True
                        Case "3" : optNEURO3.Checked = True
                        Case Else : optNEURO3.Checked = True
                    End Select
                Else
                    optNEURO3.Checked = True
                End If

                'ตรวจ unit va
                If ds_exm.Tables(0).Rows(0).Item("VA_UNIT") = "M" Then
                    ' Setting Checked in code does not raise the radio button's Click handler. For
                    ' "M" the lists bound above already match. For any other unit (including an
                    ' empty string) the four lists are rebound by hand to the "F" rows here.
                    RadioButton2.Checked = True
                Else
                    RadioButton1.Checked = True
                    cboLVA.DataSource = Nothing
                    cboRVA.DataSource = Nothing


                    Dim xlva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If xlva.Tables(0).Rows.Count > 0 Then
                        With Me.cboLVA
                            .DataSource = xlva.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If

                    Dim xrva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If xrva.Tables(0).Rows.Count > 0 Then
                        With Me.cboRVA
                            .DataSource = xrva.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If

                    Dim xl_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If xl_ph.Tables(0).Rows.Count > 0 Then
                        With Me.cboL_PH
                            .DataSource = xl_ph.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If

                    Dim xr_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If xr_ph.Tables(0).Rows.Count > 0 Then
                        With Me.cboR_PH
                            .DataSource = xr_ph.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If

                End If

                ' Stored values are selected only after the lists for the right unit are bound,
                ' since SelectedValue is matched against the VA column of the bound table.
                cboLVA.SelectedValue = ds_exm.Tables(0).Rows(0).Item("l_va")
                cboRVA.SelectedValue = ds_exm.Tables(0).Rows(0).Item("R_VA")
                cboL_PH.SelectedValue = ds_exm.Tables(0).Rows(0).Item("L_PH")
                cboR_PH.SelectedValue = ds_exm.Tables(0).Rows(0).Item("R_PH")
            End If
        Else
            ' With no SEQ, the form is reopened on values kept in shared fields from an earlier
            ' close or save. Unlike the database path, an option group is left untouched when its
            ' code is not "1", "2" or "3".
            txtExam.Text = sExResult
            txtDx_Remark.Text = sDxResult

            If sHEENT = "1" Then
                optHEENT1.Checked = True
            ElseIf sHEENT = "2" Then
                optHEENT2.Checked = True
            ElseIf sHEENT = "3" Then
                optHEENT3.Checked = True
            End If

            If sHEART = "1" Then
                optHEART1.Checked = True
            ElseIf sHEART = "2" Then
                optHEART2.Checked = True
            ElseIf sHEART = "3" Then
                optHEART3.Checked = True
            End If

            If sLUNG = "1" Then
                optLUNG1.Checked = True
            ElseIf sLUNG = "2" Then
                optLUNG2.Checked = True
            ElseIf sLUNG = "3" Then
                optLUNG3.Checked = True
            End If

            If sAB = "1" Then
                optAB1.Checked = True
            ElseIf sAB = "2" Then
                optAB2.Checked = True
            ElseIf sAB = "3" Then
                optAB3.Checked = True
            End If

            If sExt = "1" Then
                optEXT1.Checked = True
            ElseIf sExt = "2" Then
                optEXT2.Checked = True
            ElseIf sExt = "3" Then
                optEXT3.Checked = True
            End If

            If sNeuro = "1" Then
                optNEURO1.Checked = True
            ElseIf sNeuro = "2" Then
                optNEURO2.Checked = True
            ElseIf sNeuro = "3" Then
                optNEURO3.Checked = True
            End If

            'ตรวจ unit va
            If sVAUnit = "F" Then
                ' The unit radio button is set without rebinding, so the combo boxes still hold
                ' the "M" list bound above.
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If

            ' Empty shared values are skipped, leaving each combo box on the first entry chosen at
            ' binding.
            If sVAleft <> "" Then
                cboLVA.SelectedValue = sVAleft
            End If

            If sVARight <> "" Then
                cboRVA.SelectedValue = sVARight
            End If

            If sPHleft <> "" Then
                cboL_PH.SelectedValue = sPHleft
            End If

            If sPHRight <> "" Then
                cboR_PH.SelectedValue = sPHRight
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refills the history list from the first table of ds. Each row needs SEQ and DATE_SERV. Any
    ''' exception, such as a badly formed date, shows the message titled "Error002" and stops adding
    ''' rows.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryx() As String = Nothing
        Dim rowx As DataRow
        Dim LvItmX As ListViewItem
        Try
            'ลบช้อมูลใน listview ของ check up
            ListView1.Items.Clear()

            '  แสดงข้อมูลใหม่
            ListView1.BeginUpdate()
            ' BeginUpdate and EndUpdate stop the list from redrawing after every added item.
            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rowx = ds.Tables(0).Rows(n)

                ' The item text is the SEQ, placed in the hidden first column.
                LvItmX = ListView1.Items.Add(rowx("SEQ"))

                'DATE_SERV
                With LvItmX.SubItems
                    ' DATE_SERV is read as yyyyMMdd text and shown with a Thai (Buddhist-era)
                    ' year. The first four characters are converted to a number and 543 is added,
                    ' so 2000 becomes 2543. The next four characters (MMdd) are appended, and the
                    ' result is parsed with the current culture and shown as "d MMM yyyy". A value
                    ' shorter than eight characters or not forming a valid date throws into the
                    ' Catch below.
                    If rowx("DATE_SERV") <> "" Then
                        'แสดงวันแบบไทย
                        .Add(Date.ParseExact(CDbl(rowx("DATE_SERV").ToString.Substring(0, 4)) + 543 & rowx("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        .Add("")
                    End If
                End With

                'ระบายสี
                If LvItmX.Index Mod 2 = 0 Then
                    ' Items at even indexes (0, 2, 4, …) get a tinted background, giving
                    ' alternate-row striping.
                    LvItmX.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Errors are shown to the user, not rethrown, so Load continues after a failed list
            ' fill.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On every close, including the Me.Close at the end of cmdSave_Click, the current controls are
    ''' copied into the shared values when there is no SEQ. Closing without saving therefore still
    ''' keeps the edits for the next opening.
    ''' </summary>
    Private Sub frmPysicalExam_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Within each group the If/ElseIf order decides the code: option 1 wins over 2, and 2 over
        ' 3. If no option in a group is checked, its shared value keeps whatever it held before.
        If sSEQ = "" Then
            'ตรวจร่างกาย
            If optHEENT1.Checked = True Then
                sHEENT = "1"
            ElseIf optHEENT2.Checked = True Then
                sHEENT = "2"
            ElseIf optHEENT3.Checked = True Then
                sHEENT = "3"
            End If

            If optHEART1.Checked = True Then
                sHEART = "1"
            ElseIf optHEART2.Checked = True Then
                sHEART = "2"
            ElseIf optHEART3.Checked = True Then
                sHEART = "3"
            End If

            If optLUNG1.Checked = True Then
                sLUNG = "1"
            ElseIf optLUNG2.Checked = True Then
                sLUNG = "2"
            ElseIf optLUNG3.Checked = True Then
                sLUNG = "3"
            End If

            If optAB1.Checked = True Then
                sAB = "1"
            ElseIf optAB2.Checked = True Then
                sAB = "2"
            ElseIf optAB3.Checked = True Then
                sAB = "3"
            End If

            If optEXT1.Checked = True Then
                sExt = "1"
            ElseIf optEXT2.Checked = True Then
                sExt = "2"
            ElseIf optEXT3.Checked = True Then
                sExt = "3"
            End If

            If optNEURO1.Checked = True Then
                sNeuro = "1"
            ElseIf optNEURO2.Checked = True Then
                sNeuro = "2"
            ElseIf optNEURO3.Checked = True Then
                sNeuro = "3"
            End If

            ' Both text boxes are copied as typed. Escaping happens only when the values are
            ' written to the database.
            sExResult = txtExam.Text
            sDxResult = txtDx_Remark.Text

            ' SelectedValue is the VA column of the chosen row, because ValueMember is "VA".
            sVAleft = cboLVA.SelectedValue
            sVARight = cboRVA.SelectedValue

            ' RadioButton1 stands for unit "F". Any other state, including neither button checked,
            ' stores "M".
            If RadioButton1.Checked = True Then
                sVAUnit = "F"
            Else
                sVAUnit = "M"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows one past visit in the read-only labels, separate from the edit controls. Both Click
    ''' and ItemSelectionChanged call it, so a single click can run it more than once.
    ''' ItemSelectionChanged also fires on deselection, when the loop finds nothing and tmpSEQ keeps
    ''' its previous value.
    ''' </summary>
    Private Sub Listview1Action()
        ' With several items selected, the last one in the selection wins, both for tmpSEQ and for
        ' the heading label.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim LvItmX As ListViewItem = ListView1.SelectedItems.Item(i)
            ' SubItems(0) is the item text, that is, the hidden SEQ.
            tmpSEQ = LvItmX.SubItems(0).Text

            ' The heading reuses the Thai-year date text already shown in the list, so no second
            ' date conversion is needed.
            Label7.Text = "ผลการตรวจร่างกายวันที่ " & LvItmX.SubItems(1).Text
        Next

        Dim ds As DataSet

        '1.การตรวจร่างกาย
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_service_remark", " WHERE SEQ = '" & SqlText(tmpSEQ) & "'")

        ' Only the first row for the SEQ is used. The note text boxes are set only when their
        ' columns are not DBNull, so a null column keeps the text of the previously shown visit.
        If ds.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DX_REMARK")) Then txtDx_Remark2.Text = ds.Tables(0).Rows(0).Item("DX_REMARK")
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("EXAM")) Then txtExam2.Text = ds.Tables(0).Rows(0).Item("EXAM")

            'heent
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HEENT")) Then
                ' The code is turned into Thai text: "1" abnormal ("ผิดปกติ"), "2" normal
                ' ("ปกติ"), and "3", any other value or DBNull "not examined" ("ไม่ตรวจ"). The six
                ' labels exam1–exam6 follow the same mapping in the order HEENT, heart, lung,
                ' abdomen, extremities, neuro.
                Select Case ds.Tables(0).Rows(0).Item("HEENT")
                    Case "1" : exam1.Text = "ผิดปกติ"
                    Case "2" : exam1.Text = "ปกติ"
                    Case "3" : exam1.Text = "ไม่ตรวจ"
                    Case Else : exam1.Text = "ไม่ตรวจ"
                End Select
            Else
                exam1.Text = "ไม่ตรวจ"
            End If

            'heart
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HEART")) Then
                Select Case ds.Tables(0).Rows(0).Item("HEART")
                    Case "1" : exam2.Text = "ผิดปกติ"
                    Case "2" : exam2.Text = "ปกติ"
                    Case "3" : exam2.Text = "ไม่ตรวจ"
                    Case Else : exam2.Text = "ไม่ตรวจ"
                End Select
            Else
                exam2.Text = "ไม่ตรวจ"
            End If

            'lung
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LUNG")) Then
                Select Case ds.Tables(0).Rows(0).Item("LUNG")
                    Case "1" : exam3.Text = "ผิดปกติ"
                    Case "2" : exam3.Text = "ปกติ"
                    Case "3" : exam3.Text = "ไม่ตรวจ"
                    Case Else : exam3.Text = "ไม่ตรวจ"
                End Select
            Else
                exam3.Text = "ไม่ตรวจ"
            End If

            'ab
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("AB")) Then
                Select Case ds.Tables(0).Rows(0).Item("AB")
                    Case "1" : exam4.Text = "ผิดปกติ"
                    Case "2" : exam4.Text = "ปกติ"
                    Case "3" : exam4.Text = "ไม่ตรวจ"
                    Case Else : exam4.Text = "ไม่ตรวจ"
                End Select
            Else
                exam4.Text = "ไม่ตรวจ"
            End If

            'EXT
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("EXT")) Then
                Select Case ds.Tables(0).Rows(0).Item("EXT")
                    Case "1" : exam5.Text = "ผิดปกติ"
                    Case "2" : exam5.Text = "ปกติ"
                    Case "3" : exam5.Text = "ไม่ตรวจ"
                    Case Else : exam5.Text = "ไม่ตรวจ"
                End Select
            Else
                exam5.Text = "ไม่ตรวจ"
            End If

            'neuro
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NEURO")) Then
                Select Case ds.Tables(0).Rows(0).Item("NEURO")
                    Case "1" : exam6.Text = "ผิดปกติ"
                    Case "2" : exam6.Text = "ปกติ"
                    Case "3" : exam6.Text = "ไม่ตรวจ"
                    Case Else : exam6.Text = "ไม่ตรวจ"
                End Select
            Else
                exam6.Text = "ไม่ตรวจ"
            End If
        End If

        'VA L'
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("l_va")) Then
            ' The VA and pinhole labels show the raw stored text, and a DBNull column shows as
            ' empty.
            LVA.Text = ds.Tables(0).Rows(0).Item("l_va")
        Else
            LVA.Text = ""
        End If

        're r
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("R_VA")) Then
            RVA.Text = ds.Tables(0).Rows(0).Item("R_VA")
        Else
            RVA.Text = ""
        End If

        'VA L'
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("l_va")) Then
            LVA.Text = ds.Tables(0).Rows(0).Item("l_va")
        Else
            LVA.Text = ""
        End If

        're r
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("R_VA")) Then
            RVA.Text = ds.Tables(0).Rows(0).Item("R_VA")
        Else
            RVA.Text = ""
        End If

        'L PH
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("L_PH")) Then
            LPH.Text = ds.Tables(0).Rows(0).Item("L_PH")
        Else
            LPH.Text = ""
        End If

        're R PH
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("R_PH")) Then
            RPH.Text = ds.Tables(0).Rows(0).Item("R_PH")
        Else
            RPH.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' A plain click reruns the display even when the selection has not changed.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Listview1Action()
    End Sub

    ''' <summary>
    ''' Raised once for each item whose selection state changes, so moving from one row to another
    ''' raises it for the old and the new item.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Listview1Action()
    End Sub


    ''' <summary>
    ''' Save first checks the diagnosis rule, then copies the controls into the shared values. It
    ''' writes to n_service_remark only for an existing SEQ, and closes the form in both cases.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' When vDIAGNOSIS is "1", an empty diagnosis remark blocks saving. A warning is shown,
        ' focus moves to the text box, and the form stays open.
        If vDIAGNOSIS = "1" Then
            If txtDx_Remark.Text = "" Then
                MessageBox.Show("บันทึกคำวินิจฉัยก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDx_Remark.Select()
                Exit Sub
            End If
        End If

        ' Without a SEQ nothing is written to the database. Unlike FormClosing, this path also
        ' stores the two pinhole values.
        If sSEQ = "" Then
            ''ตรวจร่างกาย
            If optHEENT1.Checked = True Then
                ' Same priority as in FormClosing: the first checked option in a group sets the
                ' code, and a group with nothing checked keeps its old shared value.
                sHEENT = "1"
            ElseIf optHEENT2.Checked = True Then
                sHEENT = "2"
            ElseIf optHEENT3.Checked = True Then
                sHEENT = "3"
            End If

            If optHEART1.Checked = True Then
                sHEART = "1"
            ElseIf optHEART2.Checked = True Then
                sHEART = "2"
            ElseIf optHEART3.Checked = True Then
                sHEART = "3"
            End If

            If optLUNG1.Checked = True Then
                sLUNG = "1"
            ElseIf optLUNG2.Checked = True Then
                sLUNG = "2"
            ElseIf optLUNG3.Checked = True Then
                sLUNG = "3"
            End If

            If optAB1.Checked = True Then
                sAB = "1"
            ElseIf optAB2.Checked = True Then
                sAB = "2"
            ElseIf optAB3.Checked = True Then
                sAB = "3"
            End If

            If optEXT1.Checked = True Then
                sExt = "1"
            ElseIf optEXT2.Checked = True Then
                sExt = "2"
            ElseIf optEXT3.Checked = True Then
                sExt = "3"
            End If

            If optNEURO1.Checked = True Then
                sNeuro = "1"
            ElseIf optNEURO2.Checked = True Then
                sNeuro = "2"
            ElseIf optNEURO3.Checked = True Then
                sNeuro = "3"
            End If

            sExResult = txtExam.Text
            sDxResult = txtDx_Remark.Text

            sVAleft = cboLVA.SelectedValue
            sVARight = cboRVA.SelectedValue

            sPHleft = cboL_PH.SelectedValue
            sPHRight = cboR_PH.SelectedValue

            If RadioButton1.Checked = True Then
                sVAUnit = "F"
            Else
                sVAUnit = "M"
            End If
        End If

        ' For an existing SEQ the shared values are refreshed the same way, then used to build the
        ' update.
        If sSEQ <> "" Then
            'ตรวจร่างกาย
            If optHEENT1.Checked = True Then
                ' The six codes are always "1", "2" or "3" (or their earlier value), and sVAUnit
                ' is set just below to "F" or "M". For this reason only the free text, the VA
                ' values and the SEQ are passed through SqlText.
                sHEENT = "1"
            ElseIf optHEENT2.Checked = True Then
                sHEENT = "2"
            ElseIf optHEENT3.Checked = True Then
                sHEENT = "3"
            End If

            If optHEART1.Checked = True Then
                sHEART = "1"
            ElseIf optHEART2.Checked = True Then
                sHEART = "2"
            ElseIf optHEART3.Checked = True Then
                sHEART = "3"
            End If

            If optLUNG1.Checked = True Then
                sLUNG = "1"
            ElseIf optLUNG2.Checked = True Then
                sLUNG = "2"
            ElseIf optLUNG3.Checked = True Then
                sLUNG = "3"
            End If

            If optAB1.Checked = True Then
                sAB = "1"
            ElseIf optAB2.Checked = True Then
                sAB = "2"
            ElseIf optAB3.Checked = True Then
                sAB = "3"
            End If

            If optEXT1.Checked = True Then
                sExt = "1"
            ElseIf optEXT2.Checked = True Then
                sExt = "2"
            ElseIf optEXT3.Checked = True Then
                sExt = "3"
            End If

            If optNEURO1.Checked = True Then
                sNeuro = "1"
            ElseIf optNEURO2.Checked = True Then
                sNeuro = "2"
            ElseIf optNEURO3.Checked = True Then
                sNeuro = "3"
            End If

            sExResult = txtExam.Text
            sDxResult = txtDx_Remark.Text

            sVAleft = cboLVA.SelectedValue
            sVARight = cboRVA.SelectedValue

            sPHleft = cboL_PH.SelectedValue
            sPHRight = cboR_PH.SelectedValue

            If RadioButton1.Checked = True Then
                sVAUnit = "F"
            Else
                ' The update sets the diagnosis, the six codes, the exam text, the four VA values
                ' and the unit on the row whose SEQ equals sSEQ.
                sVAUnit = "M"
            End If

            'แก้ไข
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "DX_REMARK = '" & SqlText(txtDx_Remark.Text) & "',HEENT = '" & sHEENT & "',HEART = '" & sHEART & "',LUNG = '" & sLUNG & "',AB = '" & sAB & "',Ext = '" & sExt & "',NEURO = '" & sNeuro & "',EXAM = '" & SqlText(sExResult) & "',l_va = '" & SqlText(sVAleft) & "',R_VA = '" & SqlText(sVARight) & "',L_PH = '" & SqlText(sPHleft) & "',R_PH = '" & SqlText(sPHRight) & "',VA_UNIT = '" & sVAUnit & "'", " SEQ = '" & SqlText(sSEQ) & "'")
        End If

        ' Closing raises FormClosing, which repeats the copy into shared values when sSEQ is
        ' empty.
        Me.Close()
    End Sub


    ''' <summary>
    ''' Rebinds the VA and pinhole lists to the "F" unit rows, one query per combo box so their
    ''' selections stay independent. Each rebound list starts at its first entry, so earlier choices
    ''' are replaced.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton1.Click
        ' Clearing DataSource detaches the previous table before the new one is bound.
        cboLVA.DataSource = Nothing
        cboRVA.DataSource = Nothing

        ' If a query returns no rows, that combo box is not rebound. A cleared box is then left
        ' empty, and the pinhole boxes keep their previous list.
        Dim xlva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If xlva.Tables(0).Rows.Count > 0 Then
            With Me.cboLVA
                .DataSource = xlva.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim xrva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If xrva.Tables(0).Rows.Count > 0 Then
            With Me.cboRVA
                .DataSource = xrva.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim xl_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If xl_ph.Tables(0).Rows.Count > 0 Then
            With Me.cboL_PH
                .DataSource = xl_ph.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim xr_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
        If xr_ph.Tables(0).Rows.Count > 0 Then
            With Me.cboR_PH
                .DataSource = xr_ph.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Mirror of RadioButton1_Click for the "M" unit, which is also the list bound at load. Only a
    ''' user click reaches it, not a Checked value set in code.
    ''' </summary>
    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        cboLVA.DataSource = Nothing
        cboRVA.DataSource = Nothing

        Dim xlva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If xlva.Tables(0).Rows.Count > 0 Then
            With Me.cboLVA
                .DataSource = xlva.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim xrva As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If xrva.Tables(0).Rows.Count > 0 Then
            With Me.cboRVA
                .DataSource = xrva.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim xl_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If xl_ph.Tables(0).Rows.Count > 0 Then
            With Me.cboL_PH
                .DataSource = xl_ph.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim xr_ph As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If xr_ph.Tables(0).Rows.Count > 0 Then
            With Me.cboR_PH
                .DataSource = xr_ph.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

    End Sub

    ''' <summary>
    ''' Sets all six body-system groups to option 1 at once and unchecks the other two bulk boxes,
    ''' so at most one bulk box stays checked. Unchecking this box changes no options.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            optHEENT1.Checked = True
            optHEART1.Checked = True
            optLUNG1.Checked = True
            optAB1.Checked = True
            optEXT1.Checked = True
            optNEURO1.Checked = True
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Same bulk action for option 2 in every group, clearing CheckBox1 and CheckBox3.
    ''' </summary>
    Private Sub CheckBox2_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            optHEENT2.Checked = True
            optHEART2.Checked = True
            optLUNG2.Checked = True
            optAB2.Checked = True
            optEXT2.Checked = True
            optNEURO2.Checked = True
            CheckBox1.Checked = False
            CheckBox3.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Same bulk action for option 3 in every group, clearing CheckBox1 and CheckBox2.
    ''' </summary>
    Private Sub CheckBox3_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked = True Then
            optHEENT3.Checked = True
            optHEART3.Checked = True
            optLUNG3.Checked = True
            optAB3.Checked = True
            optEXT3.Checked = True
            optNEURO3.Checked = True
            CheckBox1.Checked = False
            CheckBox2.Checked = False
        End If
    End Sub
End Class
