' Records two kinds of assessment for the patient held in the shared pPID, each on its own tab
' with its own list, check, add and delete. The first tab stores functional tests in m_functional
' and the second stores ICF codes with a qualifier in m_icf. Context comes in through shared
' module variables such as pPID, sSEQ, sDATE_SERV and vPROVIDER_ID, and child dialogs return their
' results the same way through fScore, sICF_CODE and cvPID. Each entry field checks its value on
' Enter or Leave and then calls CheckData or CheckData2, which colour the fields and set the
' chkData or chkData2 flag that the add buttons read. Dates are stored with a year 543 lower than
' the year shown. Deletes only set STATUS_AF to '8', and both list queries leave those rows out.
Imports FenvaTro.ModVariable
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity

Public Class frmICFandFunctional
    ''' <summary>
    ''' Result of the last CheckData2 run for the ICF tab. When it is False, cmdAdd2 asks the user
    ''' whether to continue instead of saving straight away. It starts True, so it stays True until
    ''' the first CheckData2 call.
    ''' </summary>
    Dim chkData2 As Boolean = True
    ''' <summary>
    ''' Result of the last CheckData run for the functional tab, and cmdAdd refuses to save while it
    ''' is False. Because it starts True, a save made before any field handler has run is guarded
    ''' only by the check that a test code is entered.
    ''' </summary>
    Dim chkData As Boolean = True
    ''' <summary>
    ''' ROWID of the functional row last clicked in ListView1, used by cmdDel. It stays empty until
    ''' a row is clicked.
    ''' </summary>
    Dim tmpROWID_Func As String = ""
    ''' <summary>
    ''' ROWID of the ICF row last clicked in ListView2, used by cmdDel2 and to reload that row into
    ''' the ICF editor.
    ''' </summary>
    Dim tmpROWID As String = ""

    ''' <summary>
    ''' Sets up both tabs. It enables entry only when a visit sequence is chosen, defines the list
    ''' columns, binds the provider and test lookup combos, loads both lists from the database, and
    ''' puts focus on the test code box.
    ''' </summary>
    Private Sub frmICFandFunctional_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Panel1 stays disabled until one of the test-code handlers has opened the ADL dialog.
        Panel1.Enabled = False

        'ตรวจสอบการเลือก SEQ ถ้าไม่ได้เลือก ให้ปิด GroupBox1
        If sSEQ = "" Then
            ' With no sSEQ, GroupBox1 and the functional add and delete buttons are turned off,
            ' because every insert on that tab writes sSEQ into the SEQ column.
            GroupBox1.Enabled = False
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
        Else
            ' Both service-date boxes start at the visit date. cmdAdd later reads txtDATE_SERV,
            ' and cmdAdd2 reads txtDATE_SERV2.
            txtDATE_SERV.Text = sDATE_SERV
            txtDATE_SERV2.Text = sDATE_SERV
            GroupBox1.Enabled = True
            cmdAdd.Enabled = True
            ' Delete stays off until a list row is clicked and its ROWID is captured.
            cmdDel.Enabled = False
        End If

        With ListView1
            ' Width 0 hides ROWID and PID. ListView1_Click still reads ROWID from SubItems(0), so
            ' the column order must match the order in which DisplayData adds values.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การประเมิน", 300, HorizontalAlignment.Left)
            .Columns.Add("คะแนน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ดูแลในครอบครัว", 150, HorizontalAlignment.Left)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        'ประกาศหัวคอลัมน์
        With ListView2
            ' ROWID is hidden here as well, but unlike in ListView1, PID is shown at width 100.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การประเมิน", 300, HorizontalAlignment.Left)
            .Columns.Add("ระดับการประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Both provider boxes default to the logged-in provider when one is set.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            txtPROVIDER2.Text = vPROVIDER_ID
        End If

        ' Lists active providers (STATUS '1') as 'code : prefix name surname'. The IFNULL matters
        ' because MySQL CONCAT returns NULL when any argument is NULL, so a missing prefix would
        ' otherwise blank the whole display text.
        Dim dsProvider As DataSet = Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                                                            "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                                                            " WHERE A.STATUS = '1' ORDER BY NAME")
        ' Both provider combos bind to the same DataTable. On one form WinForms gives them a
        ' shared currency manager, so moving the selection in one also moves it in the other. The
        ' combos are bound only when at least one provider exists.
        If dsProvider.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With

            With cboProvider2
                .DataSource = dsProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With
        End If


        ' Active functional test types, shown as 'code : description' with the code as the value.
        ' SelectedIndex 0 preselects the lowest code because of the ORDER BY.
        Dim dsFuntional As DataSet = Lc_Business.SELECT_TABLE("FUNCTIONAL_CODE,CONCAT(FUNCTIONAL_CODE,' : ',FUNCTIONAL_DESC) AS FUNCTIONAL_DESC", _
                                                             "l_functional_test", _
                                                             " WHERE STATUS = '1' ORDER BY FUNCTIONAL_CODE")
        If dsFuntional.Tables(0).Rows.Count > 0 Then
            With cboFUNCTIONAL_TEST
                .DataSource = dsFuntional.Tables(0)
                .DisplayMember = "FUNCTIONAL_DESC"
                .ValueMember = "FUNCTIONAL_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' The sub-test lookup is built the same way, and it is enabled only when the test code is
        ' 08.
        Dim dsFuntional_sub As DataSet = Lc_Business.SELECT_TABLE("FUNCTIONAL_CODE,CONCAT(FUNCTIONAL_CODE,' : ',FUNCTIONAL_DESC) AS FUNCTIONAL_DESC", _
                                                                  "l_functional_sub", _
                                                                  " WHERE STATUS = '1' ORDER BY FUNCTIONAL_CODE")
        If dsFuntional_sub.Tables(0).Rows.Count > 0 Then
            With cboFUNCTIONAL_SUB
                .DataSource = dsFuntional_sub.Tables(0)
                .DisplayMember = "FUNCTIONAL_DESC"
                .ValueMember = "FUNCTIONAL_CODE"
                .SelectedIndex = 0
            End With
        End If

        ' Both lists are filled from the database before focus goes to the first entry field.
        ShowFuntional()

        ShowDataICF()

        txtFUNCTION_TEST.Select()

        ' The sub-test inputs stay disabled until a handler sees test code 08.
        txtFUNCTION_SUB.Enabled = False
        cboFUNCTIONAL_SUB.Enabled = False

    End Sub

#Region "ประเมินความบกพร่องทางสุขภาพ"
    Private Sub ShowFuntional()
        ' Loads the patient's functional assessments, leaving out soft-deleted rows (STATUS_AF
        ' '8'), newest service date first. The inner JOIN supplies FUNCTIONAL_DESC but also drops
        ' any row whose test code has no lookup entry. IFNULL turns NULL SUB_TEST and CARE_GIVER
        ' into empty text for DisplayData.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("ROWID,SEQ,PID,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,PROVIDER,D_UPDATE,CODE_ID,STATUS_AF,FUNCTIONAL_DESC,IFNULL(SUB_TEST,'') AS SUB_TEST,IFNULL(CARE_GIVER,'') AS CARE_GIVER", _
                                                     "m_functional JOIN l_functional_test ON(FUNCTIONAL_TEST = FUNCTIONAL_CODE)", _
                                                     "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'  ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count uses the '#,##0' format, so 1234 rows show as 1,234 under a comma-grouping
            ' culture.
            Label16.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0").ToString + " รายการ"
        Else
            ' With no rows the list is cleared here, because DisplayData, which clears it
            ' otherwise, is not called.
            ListView1.Items.Clear()
            Label16.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from ds with one item per row, adding cells in the same order as the
    ''' columns set up in Load. Any exception, such as a date that will not parse, jumps to the
    ''' Catch at the end. The Catch shows the message, and rows after the failing one are not added.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryTxt() As String = Nothing
        Dim Line As Integer
        Dim Row As DataRow
        Dim LI As ListViewItem
        Dim y As Integer
        Dim strItem As String = ""
        Dim IcdName_1 As String
        Dim IcdName_2 As String
        Dim IcdName_3 As String
        Dim strDate As String
        Dim strDate_Update As String = ""
        Dim strTime As String = ""
        Dim dX As DateTime = DateTime.ParseExact(Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim ds_Servicepp As DataSet
        Dim ndx As Integer = 0
        Dim I As Integer = 0
        Dim chk As Integer = 0
        Dim strSeq As String = ""
        Dim strDate_Serv As String = ""
        Dim Dname As String = ""
        Dim strServicePlace As String = ""
        Dim Servicepp_code As String = ""
        Dim Servicepp_name As String = ""
        Dim Servicepp_name_S As String = ""
        Dim Servicepp_name_N As String = ""
        Dim ChronicName As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops repainting while the items are added, and EndUpdate below resumes
            ' it.
            ListView1.BeginUpdate()
            With ds.Tables(0).Rows
                For Line = 0 To ds.Tables(0).Rows.Count - 1
                    Row = ds.Tables(0).Rows(Line)
                    'ลำดับที่
                    strSeq = Line + 1
                    'ROWID
                    If Not IsDBNull(Row("ROWID")) Then
                        ' The item text is the ROWID, which becomes SubItems(0) and is the value
                        ' ListView1_Click reads.
                        LI = ListView1.Items.Add(Row("ROWID"))
                    Else
                        LI = ListView1.Items.Add("")
                    End If

                    'PID
                    If Not IsDBNull(Row("PID")) Then
                        LI.SubItems.Add(Row("PID"))
                    Else
                        LI.SubItems.Add("-")
                    End If


                    'วันที่รับบริการ
                    If Not IsDBNull(Row("DATE_SERV")) Then
                        If Row("DATE_SERV") <> "" Then
                            ' The same string is parsed twice: once to feed CheckDate in
                            ' dd/MM/yyyy form, and once for display.
                            Dim dTemp2 As Date = Date.ParseExact(CDbl(Row("DATE_SERV").ToString.Substring(0, 4)) + 543 & Row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If CheckDate(dTemp2.ToString("dd/MM/yyyy")) = True Then
                                Dim dTemp As Date = Date.ParseExact(CDbl(Row("DATE_SERV").ToString.Substring(0, 4)) + 543 & Row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                strDate_Serv = dTemp.ToString("d MMM yyyy")
                                LI.SubItems.Add(strDate_Serv)
                            Else
                                LI.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            End If
                        Else
                            strDate = ""
                            LI.SubItems.Add("-")
                        End If
                    Else
                        LI.SubItems.Add("-")
                    End If

                    'การประเมิน
                    If Not IsDBNull(Row("FUNCTIONAL_TEST")) Then
                        ' The cell text is 'code (description) ' followed by whatever
                        ' Lc_Business.SELECT_NAME_SUB_FUNCTIONAL returns for SUB_TEST, which the
                        ' query has already made empty rather than NULL.
                        Dname = Row("FUNCTIONAL_TEST") & " (" & Row("FUNCTIONAL_DESC") & ") " & Lc_Business.SELECT_NAME_SUB_FUNCTIONAL(Row("SUB_TEST"))
                        LI.SubItems.Add(Dname)
                    Else
                        Dname = ""
                        LI.SubItems.Add("")
                    End If

                    'คะแนน
                    If Not IsDBNull(Row("TESTRESULT")) Then
                        LI.SubItems.Add(Row("TESTRESULT"))
                    Else
                        LI.SubItems.Add("")
                    End If

                    'ชื่อผู้ให้บริการ
                    If Not IsDBNull(Row("PROVIDER")) Then
                        ' The provider code is turned into a display name by one lookup call per
                        ' row.
                        LI.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(Row("PROVIDER")))
                    Else
                        LI.SubItems.Add("")
                    End If

                    ' No DBNull check is needed here, because IFNULL in ShowFuntional returns
                    ' CARE_GIVER as '' rather than NULL.
                    LI.SubItems.Add(Lc_Business.SELECT_NAME_PID(Row("CARE_GIVER")))

                    'ปรับปรุงข้อมูลเมื่อ
                    If Not IsDBNull(Row("D_UPDATE")) Then
                        Try
                            Dim dTemp As Date = Date.ParseExact(CDbl(Row("D_UPDATE").ToString.Substring(0, 4)) + 543 & Row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                            LI.SubItems.Add(dTemp.ToString("d MMM yyyy HH:mm:ss"))
                        Catch ex As Exception
                            LI.SubItems.Add("")
                        End Try

                        LI.SubItems.Add("")
                    Else
                        LI.SubItems.Add("")
                    End If

                    ' Every row overwrites the caregiver boxes, since CARE_GIVER is never DBNull
                    ' after IFNULL. After the loop they show the last row, which under DATE_SERV
                    ' DESC ordering is the oldest assessment. Because of this, a new save carries
                    ' that caregiver forward unless it is changed.
                    If Not IsDBNull(Row("CARE_GIVER")) Then
                        txtCareGiver.Text = CStr(Row("CARE_GIVER"))
                        lblCareGiver.Text = Lc_Business.SELECT_NAME_PID(txtCareGiver.Text)
                    End If


                    'เปลี่ยนสีสลับแถว
                    If LI.Index Mod 2 = 0 Then
                        LI.BackColor = Color.MintCream
                    End If

                    If Not IsDBNull(Row("STATUS_AF")) Then
                        If Row("STATUS_AF") = "0" Then
                            LI.BackColor = Color.Orange
                        End If
                    End If
                Next
            End With

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on clicks on the tab strip and sets focus for the chosen tab. For the ICF tab it
    ''' prefills DISABID from the patient's m_disability rows, taking the first value when there are
    ''' several distinct ones, and jumps to the ICF code. With no such row, focus goes to DISABID
    ''' for manual entry.
    ''' </summary>
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
        If TabControl1.SelectedIndex = 0 Then
            txtFUNCTION_TEST.Select()
        ElseIf TabControl1.SelectedIndex = 1 Then
            Dim ds_SERV As DataSet = Lc_Business.SELECT_TABLE("DISTINCT(DISABID) AS DISABID ", _
                                                              " m_disability", _
                                                              " WHERE PID = '" & pPID & "'")
            If ds_SERV.Tables(0).Rows.Count > 0 Then
                txtDISABID.Text = ds_SERV.Tables(0).Rows(0).Item("DISABID")
                txtICF.Select()
            Else
                txtDISABID.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles Enter in the test code box. It colours the box from CheckFUNCTIONAL and syncs the
    ''' combo when the code is known, then branches. Code 08 opens the sub-test fields, 01 opens the
    ''' ADL dialog, and anything else disables the sub-test fields. Exceptions are swallowed by the
    ''' empty Catch.
    ''' </summary>
    Private Sub txtFUNCTION_TEST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFUNCTION_TEST.KeyDown
        Try
            Dim frmADLtest As frmADLtest
            If e.KeyCode = Keys.Enter Then
                If CheckFUNCTIONAL(txtFUNCTION_TEST.Text) = True Then
                    cboFUNCTIONAL_TEST.SelectedValue = txtFUNCTION_TEST.Text
                    txtFUNCTION_TEST.BackColor = Color.FromArgb(255, 255, 128)
                Else
                    txtFUNCTION_TEST.BackColor = Color.LightPink
                End If

                'ตรวจสอบถ้าเป็น 08 ให้ไปปรับที่วิธีการประเมินย่อย
                If txtFUNCTION_TEST.Text = "08" Then
                    txtFUNCTION_SUB.Enabled = True
                    cboFUNCTIONAL_SUB.Enabled = True
                Else
                    'ตรวจสอบถ้าเป็น ADL ให้เรียก Form ADL
                    If cboFUNCTIONAL_TEST.SelectedValue = "01" Then
                        ' The ADL dialog returns its score through the shared fScore. Here fScore
                        ' is copied but not cleared, so it keeps whatever the dialog last left in
                        ' it.
                        frmADLtest = New frmADLtest
                        frmADLtest.ShowDialog()
                        If fScore <> "" Then
                            txtTESTRESULT.Text = fScore
                        End If
                        ' Panel1 is enabled only after the ADL dialog has been shown.
                        Panel1.Enabled = True
                    Else
                        txtFUNCTION_SUB.Enabled = False
                        cboFUNCTIONAL_SUB.Enabled = False
                    End If
                End If

                'ตรวจานข้อมูล
                'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                CheckData()

                ' Focus moves to the score after the checks, so entry runs in the order test,
                ' score, dependency, provider.
                txtTESTRESULT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave repeats the Enter logic, so tabbing away with code 01 also opens the ADL dialog. An
    ''' empty box is skipped here, whereas CheckData would flag it.
    ''' </summary>
    Private Sub txtFUNCTION_TEST_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFUNCTION_TEST.Leave
        If txtFUNCTION_TEST.Text <> "" Then
            If CheckFUNCTIONAL(txtFUNCTION_TEST.Text) = True Then
                cboFUNCTIONAL_TEST.SelectedValue = txtFUNCTION_TEST.Text
                txtFUNCTION_TEST.BackColor = Color.FromArgb(255, 255, 128)
            Else
                txtFUNCTION_TEST.BackColor = Color.LightPink
            End If

            'ตรวจสอบถ้าเป็น 08 ให้ไปปรับที่วิธีการประเมินย่อย
            If txtFUNCTION_TEST.Text = "08" Then
                txtFUNCTION_SUB.Enabled = True
                cboFUNCTIONAL_SUB.Enabled = True
            Else
                'ตรวจสอบถ้าเป็น ADL ให้เรียก Form ADL
                If cboFUNCTIONAL_TEST.SelectedValue = "01" Then
                    Dim frmADLtest As New frmADLtest
                    frmADLtest.ShowDialog()
                    If fScore <> "" Then
                        txtTESTRESULT.Text = fScore
                    End If
                    Panel1.Enabled = True
                Else
                    txtFUNCTION_SUB.Enabled = False
                    cboFUNCTIONAL_SUB.Enabled = False
                End If
            End If

            'ตรวจานข้อมูล
            'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
            CheckData()
        End If
    End Sub

    ''' <summary>
    ''' Picking from the combo copies its value into the text box and applies the same 08 and 01
    ''' branches.
    ''' </summary>
    Private Sub cboFUNCTIONAL_TEST_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFUNCTIONAL_TEST.SelectionChangeCommitted
        txtFUNCTION_TEST.Text = cboFUNCTIONAL_TEST.SelectedValue

        'ตรวจสอบถ้าเป็น 08 ให้ไปปรับที่วิธีการประเมินย่อย
        If cboFUNCTIONAL_TEST.SelectedValue = "08" Then
            txtFUNCTION_SUB.Enabled = True
            cboFUNCTIONAL_SUB.Enabled = True
        Else
            'ตรวจสอบถ้าเป็น ADL ให้เรียก Form ADL
            If cboFUNCTIONAL_TEST.SelectedValue = "01" Then
                Dim frmADLtest As New frmADLtest
                frmADLtest.ShowDialog()
                If fScore <> "" Then
                    txtTESTRESULT.Text = fScore
                    ' fScore is cleared after copying, so a later check of fScore does not pick up
                    ' this score again.
                    fScore = ""
                    'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                    CheckData()
                End If
                Panel1.Enabled = True
            Else
                txtFUNCTION_SUB.Enabled = False
                cboFUNCTIONAL_SUB.Enabled = False
            End If
        End If

        'ตรวจานข้อมูล
        'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
        CheckData()
    End Sub

    ''' <summary>
    ''' Handles Enter in the score box by normalising the text through CInt and '##0'. For example,
    ''' '007' becomes '7' and '12.6' rounds to '13', while non-numeric text shows an error, turns
    ''' pink and stops. Focus then goes to the dependency box for test 01, whose level CheckData
    ''' derives from the score, and to the provider box otherwise.
    ''' </summary>
    Private Sub txtTESTRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTESTRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtTESTRESULT.Text = "" Then
                    txtTESTRESULT.BackColor = Color.LightPink
                Else
                    Try 'ตรวจสอบตัวเลขถูกต้อง
                        txtTESTRESULT.Text = CInt(txtTESTRESULT.Text).ToString("##0")
                        txtTESTRESULT.BackColor = Color.FromArgb(255, 255, 128)
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtTESTRESULT.SelectAll()
                        txtTESTRESULT.BackColor = Color.LightPink
                        Exit Sub
                    End Try
                End If


                'ตรวจสอบประเมินความบบกพร่อง ให้ไปเลือกภาวะการพึ่งพิง
                If txtFUNCTION_TEST.Text = "01" Then
                    txtDEPENDENT.Select()
                Else
                    txtPROVIDER.Select()
                End If

                'ตรวจานข้อมูล
                'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                CheckData()

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave does the same normalising. For test 01 it only moves focus to the dependency box
    ''' without calling CheckData. For other tests it calls CheckData and leaves focus where it is.
    ''' </summary>
    Private Sub txtTESTRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTESTRESULT.Leave
        If txtTESTRESULT.Text = "" Then
            txtTESTRESULT.BackColor = Color.LightPink
        Else
            Try 'ตรวจสอบตัวเลขถูกต้อง
                txtTESTRESULT.Text = CInt(txtTESTRESULT.Text).ToString("##0")
                txtTESTRESULT.BackColor = Color.FromArgb(255, 255, 128)
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtTESTRESULT.SelectAll()
                txtTESTRESULT.BackColor = Color.LightPink
                Exit Sub
            End Try
        End If

        'ตรวจสอบประเมินความบบกพร่อง ให้ไปเลือกภาวะการพึ่งพิง
        If txtFUNCTION_TEST.Text = "01" Then
            txtDEPENDENT.Select()
        Else
            'ตรวจานข้อมูล
            'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
            CheckData()
        End If

    End Sub

    ''' <summary>
    ''' Accepts only 1, 2 or 3 and ticks the matching option. Any other text turns pink and leaves
    ''' the options as they were. On Enter, focus moves on to the provider box in every case.
    ''' </summary>
    Private Sub txtDEPENDENT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEPENDENT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDEPENDENT.Text <> "" Then
                    Dim str As String
                    Dim q As String()
                    q = New String(2) {"1", "2", "3"}
                    If Array.IndexOf(q, txtDEPENDENT.Text) = -1 Then
                        txtDEPENDENT.BackColor = Color.LightPink
                    Else
                        txtDEPENDENT.BackColor = Color.FromArgb(255, 255, 128)
                        str = txtDEPENDENT.Text
                        Select Case str
                            Case "1"
                                optDEPENDENT1.Checked = True
                            Case "2"
                                optDEPENDENT2.Checked = True
                            Case "3"
                                optDEPENDENT3.Checked = True
                            Case Else
                                optDEPENDENT1.Checked = False
                                optDEPENDENT2.Checked = False
                                optDEPENDENT3.Checked = False
                        End Select
                    End If
                End If
                txtPROVIDER.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same check as the Enter handler, but it does not move focus.
    ''' </summary>
    Private Sub txtDEPENDENT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEPENDENT.Leave
        If txtDEPENDENT.Text <> "" Then
            Dim str As String
            Dim q As String()
            q = New String(2) {"1", "2", "3"}
            If Array.IndexOf(q, txtDEPENDENT.Text) = -1 Then
                txtDEPENDENT.BackColor = Color.LightPink
                Exit Sub
            Else
                txtDEPENDENT.BackColor = Color.FromArgb(255, 255, 128)
                str = txtDEPENDENT.Text
                Select Case str
                    Case "1"
                        optDEPENDENT1.Checked = True
                    Case "2"
                        optDEPENDENT2.Checked = True
                    Case "3"
                        optDEPENDENT3.Checked = True
                    Case Else
                        optDEPENDENT1.Checked = False
                        optDEPENDENT2.Checked = False
                        optDEPENDENT3.Checked = False
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter, a code that CheckPROVIDER accepts selects the matching combo item and, if cmdAdd
    ''' is enabled, moves focus to it. A rejected code shows an error and returns before CheckData
    ''' runs. An empty box skips the check and goes straight to CheckData.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If txtPROVIDER.Text <> "" Then
                        If CheckPROVIDER(txtPROVIDER.Text) = True Then
                            cboPROVIDER.SelectedValue = txtPROVIDER.Text
                            If cmdAdd.Enabled = True Then
                                cmdAdd.Focus()
                            End If
                        Else
                            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtPROVIDER.SelectAll()
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                End Try
                'ตรวจานข้อมูล
                'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave version of the same check, without moving focus to cmdAdd.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text <> "" Then
            If CheckPROVIDER(txtPROVIDER.Text) = True Then
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtPROVIDER.SelectAll()
                Exit Sub
            End If
        End If
        'ตรวจานข้อมูล
        'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
        CheckData()
    End Sub

    ''' <summary>
    ''' Copies the chosen provider code back into the text box, which is the value cmdAdd saves.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
        'ตรวจานข้อมูล
        'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
        CheckData()
    End Sub

    ''' <summary>
    ''' Recomputes chkData from the test code and the score only, and paints each field yellow when
    ''' acceptable and pink when not. The provider and dependency fields play no part in chkData. A
    ''' non-numeric score makes CInt throw to the caller.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        If txtFUNCTION_TEST.Text <> "" Then
            If CheckFUNCTIONAL(txtFUNCTION_TEST.Text) = True Then
                cboFUNCTIONAL_TEST.SelectedValue = txtFUNCTION_TEST.Text
                txtFUNCTION_TEST.BackColor = Color.FromArgb(255, 255, 128)
            Else
                txtFUNCTION_TEST.BackColor = Color.LightPink
                chkData = False
            End If
        Else
            chkData = False
            txtFUNCTION_TEST.BackColor = Color.LightPink
        End If


        If txtTESTRESULT.Text = "" Then
            txtTESTRESULT.BackColor = Color.LightPink
            chkData = False
        Else
            txtTESTRESULT.BackColor = Color.FromArgb(255, 255, 128)
            ' For test 01 the dependency level comes from the score: 12 and above gives 1, 5 to 11
            ' gives 2, and 0 to 4 gives 3. For example, a score of 8 ticks optDEPENDENT2 and sets
            ' txtDEPENDENT to 2, while a negative score leaves the dependency untouched.
            If txtFUNCTION_TEST.Text = "01" Then
                If CInt(txtTESTRESULT.Text) >= 12 Then
                    optDEPENDENT1.Checked = True
                    txtDEPENDENT.Text = "1"
                ElseIf CInt(txtTESTRESULT.Text) >= 5 And CInt(txtTESTRESULT.Text) <= 11 Then
                    optDEPENDENT2.Checked = True
                    txtDEPENDENT.Text = "2"
                ElseIf CInt(txtTESTRESULT.Text) >= 0 And CInt(txtTESTRESULT.Text) <= 4 Then
                    optDEPENDENT3.Checked = True
                    txtDEPENDENT.Text = "3"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking an option writes its level into txtDEPENDENT. cmdAdd saves that text, not the
    ''' option buttons.
    ''' </summary>
    Private Sub optDEPENDENT1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDEPENDENT1.Click
        txtDEPENDENT.Text = "1"
    End Sub

    Private Sub optDEPENDENT2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDEPENDENT2.Click
        txtDEPENDENT.Text = "2"
    End Sub

    Private Sub optDEPENDENT3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDEPENDENT3.Click
        txtDEPENDENT.Text = "3"
    End Sub

    ''' <summary>
    ''' Saves one functional assessment. It needs a test code and a True chkData, rejects a second
    ''' active row for the same patient, service date and test, and inserts with STATUS_AF '2'. For
    ''' test 01 it also records a special service code in m_specialpp, chosen by the dependency
    ''' level, unless one is already active for that date. Insert errors are swallowed and the list
    ''' is reloaded either way.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim Datestr As String
        If txtFUNCTION_TEST.Text = "" Then
            MessageBox.Show("เลือกประเภทการประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If chkData = False Then
            ' The dialog offers OK and Cancel, but its result is not read, so either button ends
            ' the save.
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ไม่สามารถบันทึกได้", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Each typed value goes through SqlText before it is placed inside a quoted SQL literal.
        Dim strFUNCTION_TEST As String = SqlText(txtFUNCTION_TEST.Text)
        Dim strTESTRESULT As String = SqlText(txtTESTRESULT.Text)
        Dim strDEPENDENT As String = SqlText(txtDEPENDENT.Text)
        ' Underscores are stripped from the provider code before saving.
        Dim strPROVIDER As String = SqlText(txtPROVIDER.Text.Replace("_", ""))
        ' The date text is parsed with CDate and formatted as yyyyMMdd, and then its year is
        ' lowered by 543. If the string is 25670315, Datestr becomes 20240315, which DisplayData
        ' turns back on display.
        Dim dX As DateTime = CDate(txtDATE_SERV.Text)
        Datestr = dX.ToString("yyyyMMdd")
        Datestr = CDbl(Datestr.ToString.Substring(0, 4)) - 543 & Datestr.ToString.Substring(4, 4)
        ' The same 543 shift is applied to the 14-digit database clock, so 25670315142530 becomes
        ' 20240315142530.
        Dim D_update As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim strSUB_TEST As String = SqlText(txtFUNCTION_SUB.Text)

        ' The duplicate check skips soft-deleted rows (STATUS_AF '8'), so a test deleted earlier
        ' can be entered again for the same date.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("ROWID ", _
                                                     "m_functional", _
                                                     " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & Datestr & "' AND FUNCTIONAL_TEST = '" & strFUNCTION_TEST & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            Try
                ' STATUS_AF '2' marks a new row. RESULT takes the shared fResult as it stands, and
                ' CARE_GIVER takes the caregiver box.
                Lc_BusinessEntity.Insertm_table("m_functional (HOSPCODE,PID,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,DEPENDENT,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,SUB_TEST,RESULT,CARE_GIVER)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & Datestr & "','" & strFUNCTION_TEST & "','" & strTESTRESULT & "','" & strDEPENDENT & "','" & strPROVIDER & "','" & D_update & "','" & vUSERID & "','2','" & strSUB_TEST & "','" & fResult & "','" & SqlText(txtCareGiver.Text) & "'")
                ' Dependency levels 1, 2 and 3 map to PPSPECIAL 1B1280, 1B1281 and 1B1282. Each
                ' branch first looks for an active row with the same code on that date, so saving
                ' several tests on one day adds the code only once.
                If txtDEPENDENT.Text = "1" And strFUNCTION_TEST = "01" Then
                    Dim ds_Servicepp As DataSet = Lc_Business.SELECT_TABLE("ROWID ", _
                                                                           "m_specialpp ", _
                                                                           " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & Datestr & "' AND PPSPECIAL = '1B1280' AND STATUS_AF <> '8'")
                    If ds_Servicepp.Tables(0).Rows.Count = 0 Then
                        Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & Datestr & "','" & sSERVPLACE & "','1B1280','" & vHcode & "','" & strPROVIDER & "','" & D_update & "','" & vUSERID & "','2'")
                    End If
                ElseIf txtDEPENDENT.Text = "2" And strFUNCTION_TEST = "01" Then
                    Dim ds_Servicepp As DataSet = Lc_Business.SELECT_TABLE("ROWID ", _
                                                                           "m_specialpp ", _
                                                                           " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & Datestr & "' AND PPSPECIAL = '1B1281' AND STATUS_AF <> '8'")
                    If ds_Servicepp.Tables(0).Rows.Count = 0 Then
                        Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & Datestr & "','" & sSERVPLACE & "','1B1281','" & vHcode & "','" & strPROVIDER & "','" & D_update & "','" & vUSERID & "','2'")
                    End If
                ElseIf txtDEPENDENT.Text = "3" And strFUNCTION_TEST = "01" Then
                    Dim ds_Servicepp As DataSet = Lc_Business.SELECT_TABLE("ROWID ", _
                                                                           "m_specialpp ", _
                                                                           " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & Datestr & "' AND PPSPECIAL = '1B1282' AND STATUS_AF <> '8'")
                    If ds_Servicepp.Tables(0).Rows.Count = 0 Then
                        Lc_BusinessEntity.Insertm_table("m_specialpp (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & Datestr & "','" & sSERVPLACE & "','1B1282','" & vHcode & "','" & strPROVIDER & "','" & D_update & "','" & vUSERID & "','2'")
                    End If
                End If
            Catch ex As Exception
            End Try
            ' The reload sits outside the Try, so the list shows what was actually written even
            ' when an insert failed.
            ShowFuntional()
        End If
    End Sub

    ''' <summary>
    ''' Soft-deletes the chosen functional row by setting STATUS_AF to '8' with a fresh D_UPDATE and
    ''' the current user. The row then drops out of ShowFuntional but stays in the table. It uses
    ''' tmpROWID_Func as captured by ListView1_Click, then resets the buttons, date and provider
    ''' defaults.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        'ยืนยันการลบข้อมูล
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim D_update As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Lc_BusinessEntity.Updatem_table("m_functional", " STATUS_AF = '8', D_UPDATE = '" & D_update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID_Func & "'")
        ' The buttons go back to add-only until another row is clicked.
        cmdAdd.Enabled = True
        cmdDel.Enabled = False

        txtDATE_SERV.Text = sDATE_SERV
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        End If
        ShowFuntional()
    End Sub

    ''' <summary>
    ''' Captures the ROWID from the hidden first column. With several rows selected, the loop keeps
    ''' the last one. Unlike ListView2_Click, it does not load the row into the entry fields.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim tSelectedItem_Func As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID_Func = tSelectedItem_Func.SubItems(0).Text
        Next

        cmdDel.Enabled = True
        cmdAdd.Enabled = True

    End Sub

#End Region

#Region "ประเมินสภาวะสุขภาพ"
    Private Sub ShowDataICF()
        ' Same shape as ShowFuntional, but for m_icf. The LEFT JOIN keeps rows whose ICF code has
        ' no lookup entry, and ICF_DESC is NULL for them.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("PID,ROWID,SEQ,DATE_SERV,ICF,A.QUALIFIER,PROVIDER,D_UPDATE,CODE_ID,STATUS_AF,ICF_DESC", _
                                                     "m_icf A LEFT JOIN l_icf B ON(A.ICF = B.ICF_CODE)", _
                                                     "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'  ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label8.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0").ToString + " รายการ"
        Else
            ListView2.Items.Clear()
            Label8.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView2 the way DisplayData fills ListView1. QUALIFIER shows as '-' when NULL, and
    ''' CODE_ID is added after the update time. Any exception ends the loop at the Catch, which
    ''' shows the message.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim aryTxt() As String = Nothing
        Dim Line As Integer
        Dim Row As DataRow
        Dim LI As ListViewItem
        Dim y As Integer
        Dim strItem As String = ""
        Dim IcdName_1 As String
        Dim IcdName_2 As String
        Dim IcdName_3 As String
        Dim strDate As String
        Dim strDate_Update As String = ""
        Dim strTime As String = ""
        Dim dX As DateTime = DateTime.ParseExact(Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim ds_Servicepp As DataSet
        Dim ndx As Integer = 0
        Dim I As Integer = 0
        Dim chk As Integer = 0
        Dim strSeq As String = ""
        Dim strDate_Serv As String = ""
        Dim Dname As String = ""
        Dim strServicePlace As String = ""
        Dim Servicepp_code As String = ""
        Dim Servicepp_name As String = ""
        Dim Servicepp_name_S As String = ""
        Dim Servicepp_name_N As String = ""
        Dim ChronicName As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            With ds.Tables(0).Rows
                For Line = 0 To ds.Tables(0).Rows.Count - 1
                    Row = ds.Tables(0).Rows(Line)
                    'ลำดับที่
                    strSeq = Line + 1
                    'ROWID
                    If Not IsDBNull(Row("ROWID")) Then
                        LI = ListView2.Items.Add(Row("ROWID"))
                    Else
                        LI = ListView2.Items.Add("")
                    End If

                    'PID
                    If Not IsDBNull(Row("PID")) Then
                        LI.SubItems.Add(Row("PID"))
                    Else
                        LI.SubItems.Add("-")
                    End If


                    'วันที่รับบริการ
                    If Not IsDBNull(Row("DATE_SERV")) Then
                        If Row("DATE_SERV") <> "" Then
                            Dim dTemp2 As Date = Date.ParseExact(CDbl(Row("DATE_SERV").ToString.Substring(0, 4)) + 543 & Row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If CheckDate(dTemp2.ToString("dd/MM/yyyy")) = True Then
                                Dim dTemp As Date = Date.ParseExact(CDbl(Row("DATE_SERV").ToString.Substring(0, 4)) + 543 & Row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                strDate_Serv = dTemp.ToString("d MMM yyyy")
                                LI.SubItems.Add(strDate_Serv)
                            Else
                                LI.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            End If
                        Else
                            strDate = ""
                            LI.SubItems.Add("-")
                        End If
                    Else
                        LI.SubItems.Add("-")
                    End If

                    'การประเมิน
                    If Not IsDBNull(Row("ICF")) Then
                        Dname = Row("ICF") & " (" & Row("ICF_DESC") & ")"
                        LI.SubItems.Add(Dname)
                    Else
                        Dname = ""
                        LI.SubItems.Add("")
                    End If

                    'ระดับการประเมิน
                    If Not IsDBNull(Row("QUALIFIER")) Then
                        LI.SubItems.Add(Row("QUALIFIER"))
                    Else
                        LI.SubItems.Add("-")
                    End If

                    'ชื่อผู้ให้บริการ
                    If Not IsDBNull(Row("PROVIDER")) Then
                        LI.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(Row("PROVIDER")))
                    Else
                        LI.SubItems.Add("")
                    End If

                    'ปรับปรุงข้อมูลเมื่อ
                    If Not IsDBNull(Row("D_UPDATE")) Then
                        Try
                            Dim dTemp As Date = Date.ParseExact(CDbl(Row("D_UPDATE").ToString.Substring(0, 4)) + 543 & Row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                            LI.SubItems.Add(dTemp.ToString("d MMM yyyy HH:mm:ss"))
                        Catch ex As Exception
                            LI.SubItems.Add("")
                        End Try

                        LI.SubItems.Add("")
                    Else
                        LI.SubItems.Add("")
                    End If

                    'ผู้บันทึก
                    If Not IsDBNull(Row("CODE_ID")) Then
                        LI.SubItems.Add(Row("CODE_ID"))
                    Else
                        LI.SubItems.Add("")
                    End If

                    'เปลี่ยนสีสลับแถว
                    If LI.Index Mod 2 = 0 Then
                        LI.BackColor = Color.MintCream
                    End If

                    If Not IsDBNull(Row("STATUS_AF")) Then
                        If Row("STATUS_AF") = "0" Then
                            LI.BackColor = Color.Orange
                        End If
                    End If
                Next
            End With

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Recomputes chkData2 and the colours for the ICF tab. The date must be non-blank, pass
    ''' CheckDate, and after its year is lowered by 543 also pass CheckDateToday. The ICF code must
    ''' pass CheckICF, and the qualifier must be one of 0, 1, 2, 3, 4, 8 or 9. Provider and DISABID
    ''' are not checked.
    ''' </summary>
    Private Sub CheckData2()
        chkData2 = True
        ' Removing slashes and underscores makes an untouched placeholder such as '__/__/____'
        ' count as blank.
        If txtDATE_SERV2.Text.Replace("/", "").Replace("_", "") = "" Then
            chkData2 = False
            txtDATE_SERV2.BackColor = Color.LightPink
        Else
            If CheckDate(txtDATE_SERV2.Text) = False Then
                chkData2 = False
                txtDATE_SERV2.BackColor = Color.LightPink
            Else
                Dim dX As DateTime = CDate(txtDATE_SERV2.Text)
                ' The parsed date is moved back 543 years before formatting, so a date whose year
                ' parses as 2567 is checked as 2024.
                Dim sDate As DateTime = dX.AddYears(-543)
                If CheckDateToday(sDate.ToString("yyyyMMdd")) = False Then 'เช็ควันที่เกิดปัจจุบัน
                    chkData2 = False
                    txtDATE_SERV2.BackColor = Color.LightPink
                Else
                    txtDATE_SERV2.BackColor = Color.FromArgb(255, 255, 128)
                End If
            End If
        End If

        If txtICF.Text <> "" Then
            If CheckICF(txtICF.Text) = True Then
                txtICF.BackColor = Color.FromArgb(255, 255, 128)
            Else
                chkData2 = False
                txtICF.BackColor = Color.LightPink
            End If
        Else
            chkData2 = False
            txtICF.BackColor = Color.LightPink
        End If

        If lblQUALIFIER.Text.Replace("_", "") = "" Then
            chkData2 = False
            lblQUALIFIER.BackColor = Color.LightPink
        Else
            Dim q As String()
            ' The qualifier must match exactly, so ' 1' or '10' fails. The value is set when the
            ' ICF code is entered or a saved row is loaded.
            q = New String(6) {"0", "1", "2", "3", "4", "8", "9"}
            If Array.IndexOf(q, lblQUALIFIER.Text) = -1 Then
                chkData2 = False
                lblQUALIFIER.BackColor = Color.LightPink
            Else
                lblQUALIFIER.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in DISABID only advances to the date. Leave below does the same, so focus always goes
    ''' to the date when DISABID loses it.
    ''' </summary>
    Private Sub txtDISABID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDISABID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDISABID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDISABID.Leave
        txtDATE_SERV2.Select()
    End Sub

    ''' <summary>
    ''' Checks the date on Enter. An invalid date or one later than today shows a message, clears
    ''' the box and re-runs CheckData2, so the flag and the pink colour match the cleared field. A
    ''' blank box skips the checks and still moves on to the ICF code.
    ''' </summary>
    Private Sub txtDATE_SERV2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV2.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV2.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV2.Clear()
                        txtDATE_SERV2.Select()
                        CheckData2()
                        Exit Sub
                    Else
                        Dim dX As DateTime = CDate(txtDATE_SERV2.Text)
                        Dim sDate As DateTime = dX.AddYears(-543)
                        If CheckDateToday(sDate.ToString("yyyyMMdd")) = False Then 'เช็ควันที่เกิดปัจจุบัน
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV2.Clear()
                            txtDATE_SERV2.Select()
                            CheckData2()
                            Exit Sub
                        End If
                    End If
                End If

                'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                CheckData2()
                txtICF.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave applies the same checks, but on success it neither calls CheckData2 nor moves focus.
    ''' </summary>
    Private Sub txtDATE_SERV2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV2.Leave
        If txtDATE_SERV2.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV2.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV2.Clear()
                CheckData2()
                Exit Sub
            Else
                Dim dX As DateTime = CDate(txtDATE_SERV2.Text)
                Dim sDate As DateTime = dX.AddYears(-543)
                If CheckDateToday(sDate.ToString("yyyyMMdd")) = False Then 'เช็ควันที่เกิดปัจจุบัน
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV2.Clear()
                    CheckData2()
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter it looks up the ICF name. Only for a code that CheckICF accepts does it also fill
    ''' the qualifier and its description. It then runs the checks and sends focus to txtPROVIDER,
    ''' the functional tab's provider box, not txtPROVIDER2.
    ''' </summary>
    Private Sub txtICF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtICF.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)
                If CheckICF(txtICF.Text) = True Then
                    lblQUALIFIER.Text = Lc_Business.SELECT_NAME_QUALIFIER(txtICF.Text)
                    lblQUALIFIER_DESC.Text = Lc_Business.SELECT_NAME_QUALIFIER_DESC(lblQUALIFIER.Text)
                End If
                CheckData2()
                txtPROVIDER.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave fills the qualifier even for a code CheckICF would reject, and it leaves
    ''' lblQUALIFIER_DESC unchanged. CheckData2 then judges the result.
    ''' </summary>
    Private Sub txtICF_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtICF.Leave
        lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)
        lblQUALIFIER.Text = Lc_Business.SELECT_NAME_QUALIFIER(txtICF.Text)
        CheckData2()
        txtPROVIDER.Select()
    End Sub

    ''' <summary>
    ''' Opens the ICF picker, which returns its choice through the shared sICF_CODE. An empty value
    ''' leaves the ICF fields as they were, and the checks run either way.
    ''' </summary>
    Private Sub cmdICF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdICF.Click
        Dim frmICFcode As New frmICFcode
        frmICFcode.ShowDialog()
        If sICF_CODE <> "" Then
            txtICF.Text = sICF_CODE
            lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)
            lblQUALIFIER.Text = Lc_Business.SELECT_NAME_QUALIFIER(txtICF.Text)
            lblQUALIFIER_DESC.Text = Lc_Business.SELECT_NAME_QUALIFIER_DESC(lblQUALIFIER.Text)
        End If
        txtPROVIDER.Select()

        CheckData2()
    End Sub

    ''' <summary>
    ''' Unlike txtPROVIDER_KeyDown, an empty code is also passed to CheckPROVIDER. On rejection the
    ''' handler returns before CheckData2 runs.
    ''' </summary>
    Private Sub txtPROVIDER2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(txtPROVIDER2.Text) = True Then
                        cboProvider2.SelectedValue = txtPROVIDER2.Text
                        If cmdAdd2.Enabled = True Then
                            cmdAdd2.Focus()
                        End If
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER2.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                'ตรวจานข้อมูล
                'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                CheckData2()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave version of the same check, also with no empty-text guard.
    ''' </summary>
    Private Sub txtPROVIDER2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER2.Leave
        If CheckPROVIDER(txtPROVIDER2.Text) = True Then
            cboProvider2.SelectedValue = txtPROVIDER2.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER2.SelectAll()
            Exit Sub
        End If

        'ตรวจานข้อมูล
        'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
        CheckData2()
    End Sub

    Private Sub cboPROVIDER2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProvider2.SelectionChangeCommitted
        ' Copies the chosen provider code into txtPROVIDER2, which is the value cmdAdd2 saves.
        txtPROVIDER2.Text = cboProvider2.SelectedValue
        'ตรวจานข้อมูล
        'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
        CheckData2()
    End Sub

    ''' <summary>
    ''' Soft-deletes the ICF row captured by ListView2_Click by setting STATUS_AF '8' with a fresh
    ''' D_UPDATE and user, then clears the editor and reloads the list.
    ''' </summary>
    Private Sub cmdDel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel2.Click
        'ยืนยันการลบข้อมูล
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim D_update As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Lc_BusinessEntity.Updatem_table("m_icf", " STATUS_AF = '8', D_UPDATE = '" & D_update & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")
        cmdAdd2.Enabled = True
        cmdDel2.Enabled = False
        ClearICF()
        ShowDataICF()
    End Sub

    ''' <summary>
    ''' Saves one ICF record. When chkData2 is False, the user may still choose to continue. The
    ''' stored date comes from txtDATE_SERV2 with 543 years taken off. The duplicate check, however,
    ''' matches PID against the shared sDATE_SERV with no STATUS_AF filter, so any m_icf row for the
    ''' patient on the visit date blocks the save, soft-deleted or not.
    ''' </summary>
    Private Sub cmdAdd2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd2.Click
        If chkData2 = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' CDate throws on text that is not a date, and this handler has no Try around it.
        Dim dX As DateTime = CDate(txtDATE_SERV2.Text)
        Dim sDate As DateTime = dX.AddYears(-543)
        Dim Datestr As String = sDate.ToString("yyyyMMdd")
        Dim strDisabid As String = SqlText(txtDISABID.Text)
        Dim strICF As String = SqlText(txtICF.Text)
        Dim strQUALIFIER As String = SqlText(lblQUALIFIER.Text)
        Dim strPROVIDER As String = SqlText(txtPROVIDER2.Text)
        Dim D_update As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim ds As DataSet = Lc_Business.SELECT_TABLE("ROWID ", _
                                                     "m_icf", _
                                                     " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & sDATE_SERV & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            Try
                ' STATUS_AF '2' marks a new row, as in cmdAdd. DISABID comes from the text box,
                ' which TabControl1_Click may have prefilled.
                Lc_BusinessEntity.Insertm_table("m_icf (HOSPCODE,PID,SEQ,DATE_SERV,DISABID,ICF,QUALIFIER,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "'," & sSEQ & ",'" & Datestr & "','" & strDisabid & "','" & strICF & "','" & strQUALIFIER & "','" & strPROVIDER & "','" & D_update & "','" & vUSERID & "','2'")
            Catch ex As Exception
            End Try
            ' The message and the reset follow the Try, so they run even if the insert raised.
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmdAdd2.Enabled = True
            cmdDel2.Enabled = False
            ClearICF()
            ShowDataICF()
        End If
    End Sub

    ''' <summary>
    ''' Escapes a value for use between single quotes in the SQL this form builds. Backslashes are
    ''' doubled and single quotes are doubled, so it's becomes it''s and a\b becomes a\\b. Nothing
    ''' becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Empties the ICF editor. The provider combo goes back to its first entry while txtPROVIDER2
    ''' stays blank. SelectedIndex 0 needs the combo to have been bound to at least one provider.
    ''' </summary>
    Private Sub ClearICF()
        txtDISABID.Text = ""
        txtDATE_SERV2.Text = vbNullString
        txtICF.Text = ""
        lblICF.Text = ""
        lblQUALIFIER.Text = ""
        lblQUALIFIER_DESC.Text = ""
        txtPROVIDER2.Text = ""
        cboProvider2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Captures the clicked ROWID, clears the editor and reloads that record from m_icf into it,
    ''' turning DATE_SERV back into dd/MM/yyyy with the year raised by 543. The form has no update
    ''' path, so saving the loaded record goes through cmdAdd2's insert and its duplicate check.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click

        Dim i As Integer
        For i = 0 To ListView2.SelectedItems.Count - 1
            Dim tSelectedItem As ListViewItem = ListView2.SelectedItems(i)
            tmpROWID = tSelectedItem.SubItems(0).Text
        Next


        ClearICF()


        Dim ds As DataSet = Lc_Business.SELECT_TABLE("* ", _
                                                     "m_icf", _
                                                     " WHERE ROWID = '" & tmpROWID & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dTemp2 As Date = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            txtDATE_SERV2.Text = dTemp2.ToString("dd/MM/yyyy")
            ' DISABID, ICF and QUALIFIER are assigned without DBNull checks, so a NULL in any of
            ' them raises here. Only PROVIDER is checked.
            txtDISABID.Text = ds.Tables(0).Rows(0).Item("DISABID")
            txtICF.Text = ds.Tables(0).Rows(0).Item("ICF")
            lblICF.Text = Lc_Business.SELECT_NAME_ICF(txtICF.Text)
            lblQUALIFIER.Text = ds.Tables(0).Rows(0).Item("QUALIFIER")
            lblQUALIFIER_DESC.Text = Lc_Business.SELECT_NAME_QUALIFIER_DESC(lblQUALIFIER.Text)
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER2.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                cboProvider2.SelectedValue = txtPROVIDER2.Text
            End If

            'ตรวจานข้อมูล
            'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
            CheckData2()
            'เคลียร์ปุ่ม
            cmdDel2.Enabled = True
            cmdAdd2.Enabled = True
        End If

        txtDISABID.Select()

    End Sub
#End Region

    ''' <summary>
    ''' Sub-test 01 opens the knee dialog, which returns a score through fScore the same way the ADL
    ''' dialog does. fScore is cleared after copying, and focus then goes to the score box.
    ''' </summary>
    Private Sub cboFUNCTIONAL_SUB_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFUNCTIONAL_SUB.SelectionChangeCommitted
        txtFUNCTION_SUB.Text = cboFUNCTIONAL_SUB.SelectedValue

        'ตรวจสอบถ้าเป็น KNEE ให้เรียก Form
        If cboFUNCTIONAL_SUB.SelectedValue = "01" Then
            Dim frmKneeTest As New frmKneeTest
            frmKneeTest.ShowDialog()
            If fScore <> "" Then
                txtTESTRESULT.Text = fScore
                fScore = ""
                'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                CheckData()
            End If
            txtTESTRESULT.Select()
        End If

        'ตรวจานข้อมูล
        'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
        CheckData()

    End Sub

    ''' <summary>
    ''' On Enter with sub-test 01, it syncs the combo and opens the knee dialog. Focus goes first to
    ''' txtPROVIDER and then to txtTESTRESULT, so the score box ends up focused. Other codes are not
    ''' looked up in the combo, and fScore is not cleared here.
    ''' </summary>
    Private Sub txtFUNCTION_SUB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFUNCTION_SUB.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                'ตรวจสอบถ้าเป็น KNEE ให้เรียก Form
                If txtFUNCTION_SUB.Text = "01" Then
                    cboFUNCTIONAL_SUB.SelectedValue = txtFUNCTION_SUB.Text
                    Dim frmKneeTest As New frmKneeTest
                    frmKneeTest.ShowDialog()
                    If fScore <> "" Then
                        txtTESTRESULT.Text = fScore
                    End If
                    txtPROVIDER.Select()
                End If

                'ตรวจานข้อมูล
                'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
                CheckData()
                txtTESTRESULT.Select()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same as the Enter handler for sub-test 01, but it runs only when the box is not empty.
    ''' </summary>
    Private Sub txtFUNCTION_SUB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFUNCTION_SUB.Leave
        If txtFUNCTION_SUB.Text <> "" Then
            'ตรวจสอบถ้าเป็น KNEE ให้เรียก Form
            If txtFUNCTION_SUB.Text = "01" Then
                cboFUNCTIONAL_SUB.SelectedValue = txtFUNCTION_SUB.Text
                Dim frmKneeTest As New frmKneeTest
                frmKneeTest.ShowDialog()
                If fScore <> "" Then
                    txtTESTRESULT.Text = fScore
                End If
            End If
            txtTESTRESULT.Select()
            'ตรวจานข้อมูล
            'เรียกใช้งาน ตรวจสอบข้อมูลก่อนบันทึก
            CheckData()
        End If
    End Sub

    ''' <summary>
    ''' Opens the person picker, which returns the chosen person through the shared cvPID. An empty
    ''' value clears the caregiver, and cmdAdd saves whatever txtCareGiver holds.
    ''' </summary>
    Private Sub cmdProcSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProcSearch.Click
        Dim frmPersonHomeData As New frmPersonHomeData
        frmPersonHomeData.ShowDialog()

        If cvPID <> "" Then
            txtCareGiver.Text = cvPID
            lblCareGiver.Text = Lc_Business.SELECT_NAME_PID(cvPID)
        Else
            txtCareGiver.Text = ""
            lblCareGiver.Text = ""
        End If

    End Sub
End Class
