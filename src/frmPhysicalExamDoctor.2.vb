' Shows the stored exam details for one visit and drives the exam option buttons. Listview1Action
' takes the key of the selected row in ListView1, reads the remark and exam record for it, and
' then calls ShowService, ShowDx, ShowRx, ShowPx and ShowLAB. Each of these queries one table
' filtered by pPID, tmpSEQ and STATUS_AF <> '8'. ShowDx, ShowRx, ShowPx and ShowLAB either pass
' their DataSet to a matching DisplayDataView method that refills a ListView, or clear that
' ListView, and then write the row count into a tab caption. tmpSEQ must be set before any Show
' call, since every query uses it. The three CheckBox click handlers move all six exam sections to
' the same option group and keep the check boxes mutually exclusive.
Partial Public Class frmPhysicalExamDoctor
    Inherits System.Windows.Forms.Form

    Private Sub Listview1Action()

        Dim i As Integer
        Dim ds As DataSet
        Dim item As ListViewItem

        ' Each selected item overwrites tmpSEQ and Label7, so with several selected the last one
        ' wins. With none selected the loop body never runs and tmpSEQ keeps the value it already
        ' had. SubItem 0 holds the SEQ value used as the key below, and SubItem 1 holds the text
        ' for Label7.
        Dim STARTITEM = 0
        For i = STARTITEM To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)
            tmpSEQ = item.SubItems(0).Text
            Label7.Text = item.SubItems(1).Text
        Next

        ' Only the first returned row is read. When no row exists, the text boxes, exam labels and
        ' eye fields keep their previous contents.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_service_remark", " WHERE SEQ = '" & tmpSEQ & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            ' A null DX_REMARK or EXAM leaves the old text in place, because there is no Else
            ' branch to clear it.
            If Not IsDBNull(ds.Tables(0).Rows(0)("DX_REMARK")) Then txtDx_Remark2.Text = ds.Tables(0).Rows(0)("DX_REMARK")
            If Not IsDBNull(ds.Tables(0).Rows(0)("EXAM")) Then txtExam2.Text = ds.Tables(0).Rows(0)("EXAM")

            ' Each of the six exam columns holds a code. Codes 1 and 2 get their own texts, while
            ' 3, any other value and DBNull all show the same third text, so an unknown or missing
            ' code reads the same as code 3. For example, HEART = "2" sets exam2 to the second
            ' text.
            If Not IsDBNull(ds.Tables(0).Rows(0)("HEENT")) Then
                Select Case ds.Tables(0).Rows(0)("HEENT")
                    Case "1"
                        exam1.Text = "ผิดปกติ"
                    Case "2"
                        exam1.Text = "ปกติ"
                    Case "3"
                        exam1.Text = "ไม่ตรวจ"
                    Case Else
                        exam1.Text = "ไม่ตรวจ"
                End Select
            Else
                exam1.Text = "ไม่ตรวจ"
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("HEART")) Then
                Select Case ds.Tables(0).Rows(0)("HEART")
                    Case "1"
                        exam2.Text = "ผิดปกติ"
                    Case "2"
                        exam2.Text = "ปกติ"
                    Case "3"
                        exam2.Text = "ไม่ตรวจ"
                    Case Else
                        exam2.Text = "ไม่ตรวจ"
                End Select
            Else
                exam2.Text = "ไม่ตรวจ"
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("LUNG")) Then
                Select Case ds.Tables(0).Rows(0)("LUNG")
                    Case "1"
                        exam3.Text = "ผิดปกติ"
                    Case "2"
                        exam3.Text = "ปกติ"
                    Case "3"
                        exam3.Text = "ไม่ตรวจ"
                    Case Else
                        exam3.Text = "ไม่ตรวจ"
                End Select
            Else
                exam3.Text = "ไม่ตรวจ"
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("AB")) Then
                Select Case ds.Tables(0).Rows(0)("AB")
                    Case "1"
                        exam4.Text = "ผิดปกติ"
                    Case "2"
                        exam4.Text = "ปกติ"
                    Case "3"
                        exam4.Text = "ไม่ตรวจ"
                    Case Else
                        exam4.Text = "ไม่ตรวจ"
                End Select
            Else
                exam4.Text = "ไม่ตรวจ"
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("EXT")) Then
                Select Case ds.Tables(0).Rows(0)("EXT")
                    Case "1"
                        exam5.Text = "ผิดปกติ"
                    Case "2"
                        exam5.Text = "ปกติ"
                    Case "3"
                        exam5.Text = "ไม่ตรวจ"
                    Case Else
                        exam5.Text = "ไม่ตรวจ"
                End Select
            Else
                exam5.Text = "ไม่ตรวจ"
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("NEURO")) Then
                Select Case ds.Tables(0).Rows(0)("NEURO")
                    Case "1"
                        exam6.Text = "ผิดปกติ"
                    Case "2"
                        exam6.Text = "ปกติ"
                    Case "3"
                        exam6.Text = "ไม่ตรวจ"
                    Case Else
                        exam6.Text = "ไม่ตรวจ"
                End Select
            Else
                exam6.Text = "ไม่ตรวจ"
            End If

            ' Unlike the remark fields, the eye fields are set to an empty string on DBNull, so a
            ' found row always replaces what the previous visit showed.
            If Not IsDBNull(ds.Tables(0).Rows(0)("l_va")) Then
                LVA.Text = ds.Tables(0).Rows(0)("l_va")
            Else
                LVA.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("R_VA")) Then
                RVA.Text = ds.Tables(0).Rows(0)("R_VA")
            Else
                RVA.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("l_va")) Then
                LVA.Text = ds.Tables(0).Rows(0)("l_va")
            Else
                LVA.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("R_VA")) Then
                RVA.Text = ds.Tables(0).Rows(0)("R_VA")
            Else
                RVA.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0)("L_PH")) Then
                LPH.Text = ds.Tables(0).Rows(0)("L_PH")
            Else
                LPH.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("R_PH")) Then
                RPH.Text = ds.Tables(0).Rows(0)("R_PH")
            Else
                RPH.Text = ""
            End If

        End If
        ' These run even when no remark row was found, and all of them use tmpSEQ from the loop
        ' above together with pPID.
        ShowService()
        ShowDx()
        ShowRx()

        ShowPx()
        ShowLAB()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ShowService()
        ' IFNULL turns a missing CHIEFCOMP into an empty string, so the assignment below gets a
        ' string rather than DBNull. Rows with STATUS_AF '8' are excluded, as in the other Show
        ' queries.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(CHIEFCOMP,'') AS CHIEFCOMP", "m_service", " WHERE PID = '" & pPID & "' AND SEQ = '" & tmpSEQ & "' AND STATUS_AF <> '8' ")

        If ds.Tables(0).Rows.Count > 0 Then
            txtCHIEFCOMP.Text = ds.Tables(0).Rows(0)("CHIEFCOMP")
        Else
            txtCHIEFCOMP.Text = ""
        End If
    End Sub

    Private Sub ShowDx()
        ' The join to l_icd10 supplies the English and Thai descriptions. Ordering by DIAGTYPE and
        ' then ROWID groups diagnoses of one type in entry order. A code with no l_icd10 match
        ' drops out of the inner join, so it is neither listed nor counted.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DIAGTYPE,DESC_ENG,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", " WHERE PID = '" & pPID & "' AND SEQ = '" & tmpSEQ & "'  AND STATUS_AF <> '8' ORDER BY DIAGTYPE,ROWID ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataView2(ds)
            ' The count uses thousands separators; for example, 1234 rows gives a caption ending
            ' in (1,234).
            TabPage1.Text = "การวินิจฉัย(" & ds.Tables(0).Rows.Count.ToString("#,##0") & ")"
        Else
            ' With no rows the list is emptied here, because DisplayDataView2 is not called to
            ' clear it.
            ListView2.Items.Clear()
            TabPage1.Text = "การวินิจฉัย(0)"
        End If
    End Sub

    Private Sub DisplayDataView2(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim str As String() = Nothing
        Dim dr As DataRow
        Dim strCaseNo As String
        Dim i As Integer

        Try
            ' Clearing first makes a reload replace the rows instead of appending to them.
            ' BeginUpdate and EndUpdate hold back repainting while the rows are added.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                strCaseNo = ""
                ' The first column shows the name that SELECT_NAME_DIAGTYPE returns for the
                ' DIAGTYPE code, followed by the code and both descriptions.
                item = ListView2.Items.Add(ClsBusiness.Lc_Business.SELECT_NAME_DIAGTYPE(dr("DIAGTYPE")))
                item.SubItems.Add(dr("DIAGCODE"))
                item.SubItems.Add(dr("DESC_ENG"))
                item.SubItems.Add(dr("DESC_THAI"))
                ' tmpProvider is overwritten on each row with a non-null PROVIDER, so the text box
                ' below shows the provider of the last such row. If every PROVIDER is null, it
                ' keeps the value from an earlier call.
                If Not IsDBNull(dr("PROVIDER")) Then
                    tmpProvider = dr("PROVIDER")
                End If
                ' Rows at even indexes (0, 2, 4 and so on) get an Ivory background, which stripes
                ' alternate rows.
                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
            Next i
            ListView2.EndUpdate()
            txtPROVIDER.Text = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(tmpProvider)
        Catch ex As Exception
            ' A failure while filling the list is shown in a message box instead of propagating,
            ' so Listview1Action goes on to the next Show call.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowPx()
        ' The join to l_icd9 supplies DESC_ENG. A procedure code with no match is left out of both
        ' the list and the count.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PROCEDCODE,PROVIDER,DESC_ENG", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", " WHERE PID = '" & pPID & "' AND SEQ = '" & tmpSEQ & "'  AND STATUS_AF <> '8' ORDER BY A.ROWID ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataViewPx(ds)
            TabPage3.Text = "หัตถการ(" & ds.Tables(0).Rows.Count.ToString("#,##0") & ")"
        Else
            ListView4.Items.Clear()
            TabPage3.Text = "หัตถการ(0)"
        End If
    End Sub

    Private Sub DisplayDataViewPx(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim str As String() = Nothing
        Dim dr As DataRow
        Dim strCaseNo As String
        Dim i As Integer

        Try
            ListView4.Items.Clear()
            ListView4.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                strCaseNo = ""
                item = ListView4.Items.Add(dr("PROCEDCODE"))
                item.SubItems.Add(dr("DESC_ENG"))
                ' A null PROVIDER adds no third sub-item, which leaves that column blank for the
                ' row. Otherwise SELECT_NAME_PROVIDER turns the code into a name.
                If Not IsDBNull(dr("PROVIDER")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                End If

                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
            Next i
            ListView4.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowRx()
        ' IFNULL turns a missing AMOUNT into 0 and a missing UNIT or DRUG_DOSE into an empty
        ' string, so the lookups in DisplayDataViewRx receive values instead of DBNull. There is
        ' no join here, so every matching drug row is listed and counted.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,IFNULL(AMOUNT,0) AS AMOUNT,IFNULL(UNIT,'') AS UNIT,IFNULL(DRUG_DOSE,'') AS DRUG_DOSE,PROVIDER", "m_drug_opd ", " WHERE PID = '" & pPID & "' AND SEQ = '" & tmpSEQ & "'  AND STATUS_AF <> '8' ORDER BY ROWID ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataViewRx(ds)
            TabPage2.Text = "การใช้ยา(" & ds.Tables(0).Rows.Count.ToString("#,##0") & ")"
        Else
            ListView3.Items.Clear()
            TabPage2.Text = "การใช้ยา(0)"
        End If
    End Sub

    Private Sub DisplayDataViewRx(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim str As String() = Nothing
        Dim dr As DataRow
        Dim strCaseNo As String
        Dim i As Integer

        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                strCaseNo = ""
                item = ListView3.Items.Add(dr("DNAME"))
                item.SubItems.Add(dr("AMOUNT"))
                ' UNIT and DRUG_DOSE codes are turned into display names by the business-layer
                ' lookups. PROVIDER, when present, fills a fifth column.
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(dr("DRUG_DOSE")))

                If Not IsDBNull(dr("PROVIDER")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                End If

                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
            Next i
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ShowLAB()
        ' The join to l_labprice on LAB_CODE supplies LAB_DESC, and a missing LABRESULT becomes an
        ' empty string. Lab rows without a matching price entry are dropped from the list and the
        ' count.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LABTEST,IFNULL(LABRESULT,'') AS LABRESULT,LAB_DESC", "m_labfu A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE) ", " WHERE PID = '" & pPID & "' AND SEQ = '" & tmpSEQ & "' AND STATUS_AF <> '8' ORDER BY ROWID ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataViewLAB(ds)
            TabPage4.Text = "LAB (" & ds.Tables(0).Rows.Count.ToString("#,##0") & ")"
        Else
            ListView5.Items.Clear()
            TabPage4.Text = "LAB (0)"
        End If
    End Sub

    Private Sub DisplayDataViewLAB(ByVal ds As DataSet)
        Dim item As ListViewItem
        Dim str As String() = Nothing
        Dim dr As DataRow
        Dim strCaseNo As String
        Dim i As Integer

        Try
            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                strCaseNo = ""
                ' LAB_DESC from the joined table fills the first column and the result fills the
                ' second.
                item = ListView5.Items.Add(dr("LAB_DESC"))
                item.SubItems.Add(dr("LABRESULT"))
                If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
            Next i
            ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checking this box moves all six exam sections to their first option and unchecks the other
    ''' two boxes, so at most one of the three stays checked. Unchecking it changes no option.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked Then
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
    ''' Does the same as CheckBox1 for the second option of each section.
    ''' </summary>
    Private Sub CheckBox2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked Then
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
    ''' Does the same for the third option of each section and clears the other two boxes.
    ''' </summary>
    Private Sub CheckBox3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox3.Click
        If CheckBox3.Checked Then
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
