' Shows screening records in a list view and validates the screening entry fields on the form.
' DisplayData turns the first table of a DataSet into one ListView row per data row. It maps coded
' columns to display labels, converts the service date, and looks up provider and hospital names
' through ClsBusiness.Lc_Business. CheckData reads the entry text boxes and colours each one by
' whether its value is acceptable. It syncs option buttons and combo boxes to valid codes and
' leaves the overall verdict in the form field chkData for the caller to read after it returns.
Partial Public Class frmNCDScreenService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds ListView1 from ds.Tables(0), and only the first table is read; a missing column
    ''' makes the indexer throw, which the catch reports. Subitems are appended in a fixed order:
    ''' ROWID, raw date, formatted date, place, smoking, alcohol, two family flags, weight, height,
    ''' waist, two pressure readings, sugar level, test type, provider and screening place. So every
    ''' branch adds exactly one subitem (two for the date) to keep later values under their own
    ''' columns.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim iRow As Integer
        Dim arr() As String = Nothing
        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim strCheck As String = ""

        ' Assigned before the loop so the image indices passed to Items.Add below resolve against
        ' ImageList1.
        ListView1.SmallImageList = ImageList1

        Try
            ' Clearing first means repeated calls replace rather than append rows; BeginUpdate
            ' suspends repainting until EndUpdate after the last row.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For iRow = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(iRow)

                ' The row icon is chosen from CVD_RESULT: codes 5 to 7 share image 5, 3 and 4
                ' share image 4, 1 and 2 share image 3, and a null or any other value falls back
                ' to image 1.
                If Not IsDBNull(dr("CVD_RESULT")) Then
                    If dr("CVD_RESULT") = "7" Then
                        lvi = ListView1.Items.Add("", 5)
                    ElseIf dr("CVD_RESULT") = "6" Then
                        lvi = ListView1.Items.Add("", 5)
                    ElseIf dr("CVD_RESULT") = "5" Then
                        lvi = ListView1.Items.Add("", 5)
                    ElseIf dr("CVD_RESULT") = "4" Then
                        lvi = ListView1.Items.Add("", 4)
                    ElseIf dr("CVD_RESULT") = "3" Then
                        lvi = ListView1.Items.Add("", 4)
                    ElseIf dr("CVD_RESULT") = "2" Then
                        lvi = ListView1.Items.Add("", 3)
                    ElseIf dr("CVD_RESULT") = "1" Then
                        lvi = ListView1.Items.Add("", 3)
                    Else
                        lvi = ListView1.Items.Add("", 1)
                    End If
                Else
                    lvi = ListView1.Items.Add("", 1)
                End If
                ' The main item carries only the icon with empty text, so ROWID is the first
                ' visible value.
                lvi.SubItems.Add(dr("ROWID"))

                ' DATE_SERV is expected as an eight-character yyyyMMdd string; the raw text goes
                ' in one column and a formatted copy in the next.
                If Not IsDBNull(dr("DATE_SERV")) Then
                    lvi.SubItems.Add(dr("DATE_SERV"))
                    ' The four-digit year is added to 543 numerically, then concatenated with
                    ' month and day before parsing. For example 20230115 gives 2566 and then
                    ' 25660115, which is parsed as yyyyMMdd in the current culture and shown as d
                    ' MMM yyyy. A shorter string makes Substring throw, ending the loop in the
                    ' catch.
                    lvi.SubItems.Add(DateTime.ParseExact((dr("DATE_SERV").ToString().Substring(0, 4) + 543) & dr("DATE_SERV").ToString().Substring(4, 4) _
                                                  , "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If

                ' SERVPLACE 1 and 2 map to fixed Thai labels, any other code to an empty cell, and
                ' a null to the not-recorded label used throughout this method.
                If Not IsDBNull(dr("SERVPLACE")) Then
                    If dr("SERVPLACE") = "1" Then
                        lvi.SubItems.Add("ในหน่วยฯ")
                    ElseIf dr("SERVPLACE") = "2" Then
                        lvi.SubItems.Add("นอกหน่วยฯ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' SMOKE and ALCOHOL use the same code set 1, 2, 3, 4 and 9, the same set CheckData
                ' accepts for the matching text boxes.
                If Not IsDBNull(dr("SMOKE")) Then
                    If dr("SMOKE") = "1" Then
                        lvi.SubItems.Add("ไม่สูบ")
                    ElseIf dr("SMOKE") = "2" Then
                        lvi.SubItems.Add("นานๆครั้ง")
                    ElseIf dr("SMOKE") = "3" Then
                        lvi.SubItems.Add("เป็นครั้งคราว")
                    ElseIf dr("SMOKE") = "4" Then
                        lvi.SubItems.Add("ประจำ")
                    ElseIf dr("SMOKE") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("ALCOHOL")) Then
                    If dr("ALCOHOL") = "1" Then
                        lvi.SubItems.Add("ไม่ดื่ม")
                    ElseIf dr("ALCOHOL") = "2" Then
                        lvi.SubItems.Add("นานๆครั้ง")
                    ElseIf dr("ALCOHOL") = "3" Then
                        lvi.SubItems.Add("เป็นครั้งคราว")
                    ElseIf dr("ALCOHOL") = "4" Then
                        lvi.SubItems.Add("ประจำ")
                    ElseIf dr("ALCOHOL") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' For DMFAMILY an unrecognised code gets the not-recorded label and a null gets an
                ' empty cell.
                If Not IsDBNull(dr("DMFAMILY")) Then
                    If dr("DMFAMILY") = "1" Then
                        lvi.SubItems.Add("มี")
                    ElseIf dr("DMFAMILY") = "2" Then
                        lvi.SubItems.Add("ไม่มี")
                    ElseIf dr("DMFAMILY") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("ไม่บันทึก")
                    End If
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(dr("HTFAMILY")) Then
                    If dr("HTFAMILY") = "1" Then
                        lvi.SubItems.Add("มี")
                    ElseIf dr("HTFAMILY") = "2" Then
                        lvi.SubItems.Add("ไม่มี")
                    ElseIf dr("HTFAMILY") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If
                ' Measurements are copied as stored, with no unit or range check; a null shows the
                ' not-recorded label.
                If Not IsDBNull(dr("WEIGHT")) Then
                    lvi.SubItems.Add(dr("WEIGHT"))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("HEIGHT")) Then
                    lvi.SubItems.Add(dr("HEIGHT"))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("WAIST_CM")) Then
                    lvi.SubItems.Add(dr("WAIST_CM"))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' Each blood pressure reading shows as systolic/diastolic, e.g. 120 and 80 become
                ' 120/80; both parts must be present, otherwise the whole cell is not-recorded.
                If Not IsDBNull(dr("SBP_1")) And Not IsDBNull(dr("DBP_1")) Then
                    lvi.SubItems.Add(dr("SBP_1") & "/" & dr("DBP_1"))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("SBP_2")) And Not IsDBNull(dr("DBP_2")) Then
                    lvi.SubItems.Add(dr("SBP_2") & "/" & dr("DBP_2"))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("BSLEVEL")) Then
                    lvi.SubItems.Add(dr("BSLEVEL"))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' BSTEST codes 1 to 4 map to short test-name abbreviations, matching the four
                ' codes CheckData accepts.
                If Not IsDBNull(dr("BSTEST")) Then
                    If dr("BSTEST") = "1" Then
                        lvi.SubItems.Add("FPG")
                    ElseIf dr("BSTEST") = "2" Then
                        lvi.SubItems.Add("PG")
                    ElseIf dr("BSTEST") = "3" Then
                        lvi.SubItems.Add("CFPG")
                    ElseIf dr("BSTEST") = "4" Then
                        lvi.SubItems.Add("CPG")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr("PROVIDER")) Then
                    ' Each row makes its own name lookup, so the number of lookups grows with the
                    ' row count.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("SCREENPLACE")) Then
                    ' The screening place shows as its code followed by the looked-up hospital
                    ' name, e.g. code then " : " then name.
                    lvi.SubItems.Add(dr("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("SCREENPLACE")))
                Else : lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' Even-indexed rows get a light stripe; Index is available here because the item
                ' was already added.
                If (lvi.Index Mod 2) = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                ' This runs after the stripe so a STATUS_AF of 0 overrides it with orange on any
                ' row.
                If dr("STATUS_AF") = 0 Then
                    lvi.BackColor = Color.Orange
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure while building rows is reported in a message box titled Error002 instead
            ' of propagating.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the entry text boxes one after another without stopping at the first failure, so
    ''' every bad field turns light pink in one pass while good ones turn pale yellow. chkData
    ''' starts True and is only ever set to False, so it ends True only when every check passes.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        'SMOKE
        Dim getFlag(4) As String
        getFlag(0) = "1"
        getFlag(1) = "2"
        getFlag(2) = "3"
        getFlag(3) = "4"
        getFlag(4) = "9"
        ' Array.IndexOf compares whole strings exactly, so text such as 01 or a trailing space is
        ' rejected even though it reads as 1.
        If Array.IndexOf(getFlag, txtSMOKE.Text) = -1 Then
            chkData = False
            txtSMOKE.BackColor = Color.LightPink
        Else
            txtSMOKE.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
            Select Case txtSMOKE.Text
                Case "1"
                    ' Code 1 pins cboSMOKE to the fixed code written into lblSMOKE and disables
                    ' both combos; code 9 disables only cboSMOKE, and codes 2 to 4 enable both for
                    ' the user to choose.
                    optSMOKE1.Checked = True
                    cboSMOKE.Enabled = False
                    lblSMOKE.Text = "1B52"
                    cboSMOKE.SelectedValue = lblSMOKE.Text
                    lblSMOKE2.Text = ""
                    cboSmoke2.Enabled = False
                Case "2"
                    optSMOKE2.Checked = True
                    cboSMOKE.Enabled = True
                    cboSmoke2.Enabled = True
                Case "3"
                    optSMOKE3.Checked = True
                    cboSMOKE.Enabled = True
                    cboSmoke2.Enabled = True
                Case "4"
                    optSMOKE4.Checked = True
                    cboSMOKE.Enabled = True
                    cboSmoke2.Enabled = True
                Case "9"
                    optSMOKE9.Checked = True
                    cboSMOKE.Enabled = False
                    cboSmoke2.Enabled = True
            End Select
        End If
        'ALCOHOL
        ReDim getFlag(4)
        ' getFlag is recreated before each group because the accepted codes differ in count: five
        ' for smoking and alcohol, three for the family flags, four for the test type.
        getFlag(0) = "1"
        getFlag(1) = "2"
        getFlag(2) = "3"
        getFlag(3) = "4"
        getFlag(4) = "9"
        If Array.IndexOf(getFlag, txtALCOHOL.Text) = -1 Then
            chkData = False
            txtALCOHOL.BackColor = Color.LightPink
        Else
            txtALCOHOL.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
            Select Case txtALCOHOL.Text
                Case "1"
                    ' Code 1 sets the fixed code and disables cboAlcohol2 but leaves the enabled
                    ' state of cboAlcohol as it was.
                    optALCOHOL1.Checked = True
                    lblAlcohol.Text = "1B600"
                    cboAlcohol.SelectedValue = lblAlcohol.Text
                    lblAlcohol2.Text = ""
                    cboAlcohol2.Enabled = False
                Case "2"
                    cboAlcohol.Enabled = True
                    cboAlcohol2.Enabled = True
                    optALCOHOL2.Checked = True
                Case "3"
                    cboAlcohol.Enabled = True
                    cboAlcohol2.Enabled = True
                    optALCOHOL3.Checked = True
                Case "4"
                    cboAlcohol.Enabled = True
                    cboAlcohol2.Enabled = True
                    optALCOHOL4.Checked = True
                Case "9"
                    cboAlcohol.Enabled = True
                    cboAlcohol2.Enabled = True
                    optALCOHOL9.Checked = True
            End Select
        End If

        'DMFAMILY
        ReDim getFlag(2)
        getFlag(0) = "1"
        getFlag(1) = "2"
        getFlag(2) = "9"
        If Array.IndexOf(getFlag, txtDMFAMILY.Text) = -1 Then
            chkData = False
            txtDMFAMILY.BackColor = Color.LightPink
        Else
            txtDMFAMILY.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
            ' Valid family codes only tick the matching option button; no combo boxes depend on
            ' them.
            Select Case txtDMFAMILY.Text
                Case "1"
                    optDMFAMILY1.Checked = True
                Case "2"
                    optDMFAMILY2.Checked = True
                Case "9"
                    optDMFAMILY9.Checked = True
            End Select
        End If

        'HTFAMILY
        ReDim getFlag(2)
        getFlag(0) = "1"
        getFlag(1) = "2"
        getFlag(2) = "9"
        If Array.IndexOf(getFlag, txtHTFAMILY.Text) = -1 Then
            chkData = False
            txtHTFAMILY.BackColor = Color.LightPink
        Else
            txtHTFAMILY.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
            Select Case txtHTFAMILY.Text
                Case "1"
                    optHTFAMILY1.Checked = True
                Case "2"
                    optHTFAMILY2.Checked = True
                Case "9"
                    optHTFAMILY9.Checked = True
            End Select
        End If

        'WEIGHT
        If CInt(txtWEIGHT.Text) <= 0 Then
            ' CInt must parse the text, so a blank or non-numeric weight raises an exception out
            ' of this method rather than turning pink. CInt also rounds, so 0.4 becomes 0 and
            ' fails while 0.6 becomes 1 and passes; the same applies to each measurement below.
            chkData = False
            txtWEIGHT.BackColor = Color.LightPink
        Else
            txtWEIGHT.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
        End If
        'HEIGHT
        If CInt(txtHEIGHT.Text) <= 0 Then
            chkData = False
            txtHEIGHT.BackColor = Color.LightPink
        Else
            txtHEIGHT.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
        End If
        'WAIST_CM
        If CInt(txtWAIST_CM.Text) <= 0 Then
            chkData = False
            txtWAIST_CM.BackColor = Color.LightPink
        Else
            txtWAIST_CM.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
        End If
        'SBP_1
        If CInt(txtSBP_1.Text) <= 0 Then
            chkData = False
            txtSBP_1.BackColor = Color.LightPink
        Else
            txtSBP_1.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
        End If
        'DBP_1
        If CInt(txtDBP_1.Text) <= 0 Then
            chkData = False
            txtDBP_1.BackColor = Color.LightPink
        Else
            txtDBP_1.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
        End If
        'SBP_2
        If CInt(txtSBP_2.Text) <= 0 Then
            chkData = False
            txtSBP_2.BackColor = Color.LightPink
        Else
            txtSBP_2.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
        End If
        'DBP_2
        If CInt(txtDBP_2.Text) <= 0 Then
            chkData = False
            txtDBP_2.BackColor = Color.LightPink
        Else
            txtDBP_2.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
        End If

        'BSLEVEL BSTEST
        If txtBSLEVEL.Text <> "" Then
            ' Blood sugar is optional: when its text is blank neither the level nor the test type
            ' is checked and their colours are left unchanged. Once a level is entered the test
            ' type becomes mandatory.
            If CInt(txtBSLEVEL.Text) <= 0 Then
                chkData = False
                txtBSLEVEL.BackColor = Color.LightPink
            Else
                txtBSLEVEL.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
            End If
            ReDim getFlag(3)
            getFlag(0) = "1"
            getFlag(1) = "2"
            getFlag(2) = "3"
            getFlag(3) = "4"
            If Array.IndexOf(getFlag, txtBSTEST.Text) = -1 Then
                chkData = False
                txtBSTEST.BackColor = Color.LightPink
            Else
                txtBSTEST.BackColor = Color.FromArgb(&HFF, &HFF, &H80)
                ' A valid test code is pushed into cboBSTEST so the combo matches the typed code.
                cboBSTEST.SelectedValue = txtBSTEST.Text
            End If
        End If
        'PROVIDER
        If txtPROVIDER.Text <> "" Then
            ' Provider is required; a non-blank value is passed to ModEnCrypt.CheckPROVIDER, and
            ' on success the box returns to the system window colour rather than the pale yellow
            ' used elsewhere.
            If ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text) = True Then
                txtPROVIDER.BackColor = System.Drawing.SystemColors.Window
            Else
                chkData = False
                txtPROVIDER.BackColor = Color.LightPink
            End If
        Else
            chkData = False
            txtPROVIDER.BackColor = Color.LightPink
        End If
    End Sub

End Class
