' Loads a queued visit, edits it and saves or deletes it, along with its patient, vital signs,
' referral and accident details. Picking a row in ListView1 sets the shared tmpSEQ, and every
' read, update and delete keys on it: SEQ in m_service_queue and QNO in m_accident. ClearData
' resets controls and the shared referral (s*) and accident (ac*) variables before each load and
' after each save or delete, and ShowData then refreshes the list. Referral and accident values
' travel through those shared variables between loading and saving, not through controls on this
' form. The appointment and person dialogs exchange data through the shared pPID and vAddPerson.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms

Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the form back to its blank state. Save, detail and lab are disabled; Add and Add Person
    ''' are enabled. Only text and masked boxes sitting directly inside a top-level GroupBox are
    ''' emptied. Boxes deeper down, or placed straight on the form, are left for the explicit resets
    ''' below.
    ''' </summary>
    Private Sub ClearData()
        Button1.Enabled = False
        ' Only direct children of the form are checked, so a GroupBox nested inside a panel is not
        ' visited.
        For Each comp As Control In Me.Controls
            If comp.[GetType]() Is GetType(GroupBox) Then
                For Each comp1 As Control In comp.Controls
                    Dim CompMasked As MaskedTextBox = Nothing
                    If comp1.[GetType]() Is GetType(MaskedTextBox) Then
                        CompMasked = DirectCast(comp1, MaskedTextBox)
                        CompMasked.Clear()
                    End If
                    Dim compText As TextBox = Nothing
                    If comp1.[GetType]() Is GetType(TextBox) Then
                        compText = DirectCast(comp1, TextBox)
                        compText.Clear()
                    End If
                Next comp1
            End If
        Next comp

        PictureBox1.Visible = True

        'editRefer And Accident
        editRefer.Visible = False
        editAccident.Visible = False
        chkACCIDENT.Checked = False
        chkREFERIN.Checked = False
        ' The accident and referral variables are shared with the save path and the edit panels,
        ' so they must be emptied here. Otherwise a later save for a different visit would carry
        ' over the previous visit's values.
        acDATETIME_AE = ""
        acAETYPE = ""
        acAEPLACE = ""
        acTYPEIN_AE = ""
        acTRAFFIC = ""
        acVEHICLE = ""
        acALCOHOL = ""
        acNACROTIC_DRUG = ""
        acBELT = ""
        acHELMET = ""
        acAIRWAY = ""
        acSTOPBLEED = ""
        acSPLINT = ""
        acFLUID = ""
        acURGENCY = ""
        acCOMA_EYE = ""
        acCOMA_SPEAK = ""
        acCOMA_MOVEMENT = ""
        acACCIDENT = False
        sREFERINHOSP = ""
        sCAUSEIN = ""
        sREFERNO = ""
        sREFERIN = txtCHIEFCOMP.Text = ""

        ' Vital-sign boxes get numeric defaults instead of being empty. ListView1Action only
        ' overwrites these when the stored column is non-empty, so a blank column shows as "0" or
        ' "0.0".
        txtBTEMP.Text = "0.0"
        txtSBP.Text = "0"
        txtDBP.Text = "0"
        txtSBP2.Text = "0"
        txtDBP2.Text = "0"
        txtPR.Text = "0"
        txtRR.Text = "0"
        txtWEIGHT.Text = "0.0"
        txtHEIGHT.Text = "0"
        txtWAIST_CM.Text = "0"
        txtHEADCIRCUM.Text = "0"
        ' Type-in defaults to "1", and the combo box is synchronized from the text box through its
        ' SelectedValue.
        txtTYPEIN.Text = "1"
        cboTYPEIN.SelectedValue = txtTYPEIN.Text
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDetail.Enabled = False
        cmdAddPerson.Enabled = True
        cmdLAB.Enabled = False

        ' The first call picks the combo's first clinic and remembers it in qClinic. Later calls
        ' restore that remembered clinic, so the clinic stays sticky across clears.
        If qClinic = "" Then
            cboCILNIC.SelectedIndex = 0

            txtCLINIC.Text = cboCILNIC.SelectedValue
            qClinic = txtCLINIC.Text
        Else
            txtCLINIC.Text = qClinic
            cboCILNIC.SelectedValue = txtCLINIC.Text
        End If

        Panel2.Visible = False
        'ช่องสัญญาณใหม่
        Label44.Text = "" 'ภูมิ
        Label94.Text = "" 'สิทธิการรักษา
        Label88.Text = "" 'activecode
        lblAddress.Text = "" 'ที่อยู่
        ' SystemColors.Control matches none of the colours checked in cmdSave_Click, so an
        ' untouched panel saves TIME_SERV as "0".
        PanelPingpong.BackColor = SystemColors.Control
        lblDeath.Visible = False

        STATUS_NHSO.Text = ""
        txtPROVIDER.Text = ""
        ' Provider resets to the combo's first entry and an empty provider code.
        cboPROVIDER.SelectedIndex = 0


    End Sub
    ''' <summary>
    ''' Loads the visit selected in ListView1 into the form. If several rows are selected, tmpSEQ
    ''' ends up as the second column of the last one. If none is selected, tmpSEQ keeps its previous
    ''' value and that visit is reloaded.
    ''' </summary>
    Private Sub ListView1Action()
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)

            tmpSEQ = item.SubItems(1).Text

        Next

        ' The form is cleared before loading, so any field not filled from the database below
        ' keeps its ClearData default.
        ClearData()

        ''ดึงข้อมูลคิว
        Dim rsSerVice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue", " WHERE SEQ = '" & tmpSEQ & "'")
        ' When no queue row matches tmpSEQ, the form stays cleared and nothing else happens.
        If rsSerVice.Tables(0).Rows.Count > 0 Then
            Dim tmpPID As String = ""
            tmpPID = rsSerVice.Tables(0).Rows(0).Item("PID")
            txtPID.Text = tmpPID
            'ดึงข้อมูลบุคคล
            Dim rsPerson As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & tmpPID & "'")
            ' The patient must resolve to exactly one person row. On zero or several matches, a
            ' message is shown and the routine exits before any visit data is loaded.
            If rsPerson.Tables(0).Rows.Count = 1 Then
                tmpCID = rsPerson.Tables(0).Rows(0)("CID").ToString()
                SearchData()
            ElseIf rsPerson.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' A non-empty REFERINHOSP marks the visit as referred in. The three referral values go
            ' into the shared variables the referral editor and the save use.
            If rsSerVice.Tables(0).Rows(0).Item("REFERINHOSP") <> "" Then
                chkREFERIN.Checked = True
                editRefer.Visible = True

                sREFERINHOSP = rsSerVice.Tables(0).Rows(0).Item("REFERINHOSP")
                sCAUSEIN = rsSerVice.Tables(0).Rows(0).Item("CAUSEIN")
                sREFERNO = rsSerVice.Tables(0).Rows(0).Item("REFERNO")

            End If

            ' Each vital sign replaces its default only when the stored text is non-empty. For
            ' example, an empty SBP column leaves txtSBP at "0".
            If rsSerVice.Tables(0).Rows(0).Item("CHIEFCOMP") <> "" Then
                txtCHIEFCOMP.Text = rsSerVice.Tables(0).Rows(0).Item("CHIEFCOMP")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("BTEMP") <> "" Then
                txtBTEMP.Text = rsSerVice.Tables(0).Rows(0).Item("BTEMP")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("SBP") <> "" Then
                txtSBP.Text = rsSerVice.Tables(0).Rows(0).Item("SBP")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("DBP") <> "" Then
                txtDBP.Text = rsSerVice.Tables(0).Rows(0).Item("DBP")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("SBP2") <> "" Then
                txtSBP2.Text = rsSerVice.Tables(0).Rows(0).Item("SBP2")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("DBP2") <> "" Then
                txtDBP2.Text = rsSerVice.Tables(0).Rows(0).Item("DBP2")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("PR") <> "" Then
                txtPR.Text = rsSerVice.Tables(0).Rows(0).Item("PR")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("RR") <> "" Then
                txtRR.Text = rsSerVice.Tables(0).Rows(0).Item("RR")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("WEIGHT") <> "" Then
                txtWEIGHT.Text = rsSerVice.Tables(0).Rows(0).Item("WEIGHT")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("HEIGHT") <> "" Then
                txtHEIGHT.Text = rsSerVice.Tables(0).Rows(0).Item("HEIGHT")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("WAIST_CM") <> "" Then
                txtWAIST_CM.Text = rsSerVice.Tables(0).Rows(0).Item("WAIST_CM")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("HEADCIRCUM") <> "" Then
                txtHEADCIRCUM.Text = rsSerVice.Tables(0).Rows(0).Item("HEADCIRCUM")
            End If
            If rsSerVice.Tables(0).Rows(0).Item("TYPEIN") <> "" Then
                txtTYPEIN.Text = rsSerVice.Tables(0).Rows(0).Item("TYPEIN")
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
            End If

            ' A null or empty CLINIC falls back to code "00000". Otherwise the stored code is
            ' shown and selected in the combo box.
            If Not IsDBNull(rsSerVice.Tables(0).Rows(0).Item("CLINIC")) Then
                If rsSerVice.Tables(0).Rows(0).Item("CLINIC") = "" Then
                    txtCLINIC.Text = "00000"
                    cboCILNIC.SelectedValue = txtCLINIC.Text

                Else
                    txtCLINIC.Text = rsSerVice.Tables(0).Rows(0).Item("CLINIC")
                    cboCILNIC.SelectedValue = txtCLINIC.Text
                End If

            Else
                txtCLINIC.Text = "00000"
                cboCILNIC.SelectedValue = txtCLINIC.Text
            End If

            ' Only a stored LOCATION of exactly "1" ticks CheckBox1. Anything else leaves it
            ' unticked from the cleared state, which matches how cmdSave_Click writes "1" or "0".
            If Not IsDBNull(rsSerVice.Tables(0).Rows(0).Item("LOCATION")) Then
                If rsSerVice.Tables(0).Rows(0).Item("LOCATION") = "1" Then
                    CheckBox1.Checked = True
                End If
            End If

            'เช็คการเก็บอุบัติเหตุ
            Dim rsAccident As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE QNO = '" & tmpSEQ & "'")
            ' Copies each accident column into its shared ac* variable and shows the accident
            ' editor. With no row, the variables stay empty as set by ClearData.
            If rsAccident.Tables(0).Rows.Count > 0 Then
                acDATETIME_AE = rsAccident.Tables(0).Rows(0).Item("DATETIME_AE")
                acAETYPE = rsAccident.Tables(0).Rows(0).Item("AETYPE")
                acAEPLACE = rsAccident.Tables(0).Rows(0).Item("AEPLACE")
                acTYPEIN_AE = rsAccident.Tables(0).Rows(0).Item("TYPEIN_AE")
                acTRAFFIC = rsAccident.Tables(0).Rows(0).Item("TRAFFIC")
                acVEHICLE = rsAccident.Tables(0).Rows(0).Item("VEHICLE")
                acALCOHOL = rsAccident.Tables(0).Rows(0).Item("ALCOHOL")
                acNACROTIC_DRUG = rsAccident.Tables(0).Rows(0).Item("NACROTIC_DRUG")
                acBELT = rsAccident.Tables(0).Rows(0).Item("BELT")
                acHELMET = rsAccident.Tables(0).Rows(0).Item("HELMET")
                acAIRWAY = rsAccident.Tables(0).Rows(0).Item("AIRWAY")
                acSTOPBLEED = rsAccident.Tables(0).Rows(0).Item("STOPBLEED")
                acSPLINT = rsAccident.Tables(0).Rows(0).Item("SPLINT")
                acFLUID = rsAccident.Tables(0).Rows(0).Item("FLUID")
                acURGENCY = rsAccident.Tables(0).Rows(0).Item("URGENCY")
                acCOMA_EYE = rsAccident.Tables(0).Rows(0).Item("COMA_EYE")
                acCOMA_SPEAK = rsAccident.Tables(0).Rows(0).Item("COMA_SPEAK")
                acCOMA_MOVEMENT = rsAccident.Tables(0).Rows(0).Item("COMA_MOVEMENT")

                chkACCIDENT.Checked = True
                editAccident.Visible = True
            End If



            ' Provider follows the same null-or-empty rule as clinic, but falls back to the
            ' combo's first entry instead of a fixed code.
            If Not IsDBNull(rsSerVice.Tables(0).Rows(0).Item("PROVIDER")) Then
                If rsSerVice.Tables(0).Rows(0).Item("PROVIDER") <> "" Then
                    txtPROVIDER.Text = rsSerVice.Tables(0).Rows(0).Item("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                Else
                    txtPROVIDER.Text = ""
                    cboPROVIDER.SelectedIndex = 0
                End If

            Else
                txtPROVIDER.Text = ""
                cboPROVIDER.SelectedIndex = 0
            End If

            ' Add stays off while an existing visit is loaded. A visit whose STATUS is "1" is
            ' read-only here, with both delete and save disabled.
            cmdAdd.Enabled = False
            If rsSerVice.Tables(0).Rows(0).Item("STATUS") = "1" Then
                cmdDel.Enabled = False
                cmdSave.Enabled = False
            Else
                cmdDel.Enabled = True
                cmdSave.Enabled = True
            End If

            'PICTURE
            Call CheckPingPong()
            'PICTURE

        End If
    End Sub

    ''' <summary>
    ''' Both Click and ItemSelectionChanged run the same loader, so one user selection can load the
    ''' visit more than once.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the queue row and any accident row for the current tmpSEQ. The
    ''' form is cleared and the list refreshed whether or not the user confirmed.
    ''' </summary>
    Private Sub cmdDelDrug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ต้องการลบข้อมูลนี้ใช่หรือไม่?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_service_queue", " WHERE SEQ = '" & tmpSEQ & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_accident", " WHERE QNO = '" & tmpSEQ & "'")
        End If

        ClearData()
        Call ShowData()

    End Sub


    ''' <summary>
    ''' Writes the form back to the queue row for tmpSEQ and replaces its accident row, then clears
    ''' the form and ends the selection by emptying tmpSEQ.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' For patients under 2 with head circumference still "0", this is only a warning. The save
        ' continues afterwards.
        If (CDbl(tmpAge) < 2) And txtHEADCIRCUM.Text = "0" Then
            MessageBox.Show("ควรบันทึกเส้นรอบศีรษะเด็กด้วย!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ''OTHER
        Dim tmpTYPEIN As String = txtTYPEIN.Text
        ' Each value is escaped for use inside a single-quoted SQL literal. Backslashes are
        ' doubled, then single quotes are doubled, so a value like O'Neil becomes O''Neil.
        Dim tmpPID As String = txtPID.Text.Replace("\", "\\").Replace("'", "''")

        ' If referral is unticked, the referral fields are blanked so that values loaded earlier
        ' are not saved with the visit.
        If chkREFERIN.Checked = False Then
            sREFERINHOSP = ""
            sCAUSEIN = ""
            sREFERNO = ""
        End If


        Dim tmp_REFERINHOSP As String = SqlText(sREFERINHOSP)
        Dim tmp_CAUSEIN As String = SqlText(sCAUSEIN)
        Dim tmp_REFERNO As String = SqlText(sREFERNO)

        Dim tmpCHIEFCOMP As String = txtCHIEFCOMP.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpBTEMP As String = txtBTEMP.Text.Replace("\", "\\").Replace("'", "''")

        Dim tmpSBP As String = txtSBP.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpDBP As String = txtDBP.Text.Replace("\", "\\").Replace("'", "''")

        Dim tmpSBP2 As String = txtSBP2.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpDBP2 As String = txtDBP2.Text.Replace("\", "\\").Replace("'", "''")

        Dim tmpPR As String = txtPR.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpRR As String = txtRR.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpWEIGHT As String = txtWEIGHT.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpHEIGHT As String = txtHEIGHT.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpWaist_Cm As String = txtWAIST_CM.Text.Replace("\", "\\").Replace("'", "''")
        Dim tmpHEADCIRCUM As String = txtHEADCIRCUM.Text.Replace("\", "\\").Replace("'", "''")
        ' Builds the update timestamp from the database clock text. The first four characters are
        ' read as a number and reduced by 543. Characters 4 to 13 are then appended unchanged, so
        ' a four-digit result gives a 14-character value.
        Dim tmpUpdate As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543) + ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
        Dim tmpCLINIC As String = txtCLINIC.Text.Replace("\", "\\").Replace("'", "''")

        ' LOCATION is stored as "1" when CheckBox1 is ticked and "0" otherwise, the same values
        ' the loader tests.
        Dim tmpLOCATION As String = ""
        If CheckBox1.Checked = True Then
            tmpLOCATION = "1"
        Else
            tmpLOCATION = "0"
        End If

        Dim tmpPROVIDER As String = txtPROVIDER.Text.Replace("\", "\\").Replace("'", "''")

        ' Maps the panel colour to a TIME_SERV code: White 1, Lime 2, Green 3, Yellow 4, Orange 5,
        ' LightPink 6, Black 7. Any other colour, including the cleared SystemColors.Control, maps
        ' to 0.
        Dim tmpTIME_SERV As String = ""
        If PanelPingpong.BackColor = Color.White Then
            tmpTIME_SERV = "1"
        ElseIf PanelPingpong.BackColor = Color.Lime Then
            tmpTIME_SERV = "2"
        ElseIf PanelPingpong.BackColor = Color.Green Then
            tmpTIME_SERV = "3"
        ElseIf PanelPingpong.BackColor = Color.Yellow Then
            tmpTIME_SERV = "4"
        ElseIf PanelPingpong.BackColor = Color.Orange Then
            tmpTIME_SERV = "5"
        ElseIf PanelPingpong.BackColor = Color.LightPink Then
            tmpTIME_SERV = "6"
        ElseIf PanelPingpong.BackColor = Color.Black Then
            tmpTIME_SERV = "7"
        Else
            tmpTIME_SERV = "0"
        End If

        ' One update rewrites every editable column of the queue row matching SEQ, and also stamps
        ' the user and the update time.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", "REFERINHOSP = '" & tmp_REFERINHOSP & "',CAUSEIN = '" & tmp_CAUSEIN & "', REFERNO = '" & tmp_REFERNO & "', " & _
                                                   "CHIEFCOMP = '" & tmpCHIEFCOMP & "'," & _
                                                   "BTEMP = '" & tmpBTEMP & "'," & _
                                                   "SBP = '" & tmpSBP & "'," & _
                                                   "DBP = '" & tmpDBP & "'," & _
                                                   "SBP2 = '" & tmpSBP2 & "'," & _
                                                   "DBP2 = '" & tmpDBP2 & "'," & _
                                                   "PR = '" & tmpPR & "'," & _
                                                   "RR = '" & tmpRR & "'," & _
                                                   "WEIGHT = '" & tmpWEIGHT & "'," & _
                                                   "HEIGHT = '" & tmpHEIGHT & "'," & _
                                                   "WAIST_CM = '" & tmpWaist_Cm & "'," & _
                                                   "HEADCIRCUM = '" & tmpHEADCIRCUM & "'," & _
                                                   "TIME_SERV = '" & tmpTIME_SERV & "'," & _
                                                   "LOCATION = '" & tmpLOCATION & "'," & _
                                                   "USER_REC = '" & vUSERID & "'," & _
                                                   "D_UPDATE = '" & tmpUpdate & "'," & _
                                                   "CLINIC = '" & tmpCLINIC & "'," & _
                                                   "PROVIDER = '" & tmpPROVIDER & "'", _
                                                   "SEQ = '" & tmpSEQ & "'")


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default()
        'ACCIDENT
        If chkACCIDENT.Checked = False Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_accident", " WHERE QNO = '" & tmpSEQ & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_accident", " WHERE QNO = '" & tmpSEQ & "'")
            ' The new accident row is stored under the current hospital code, the queue number as
            ' QNO, the escaped PID, the same timestamp as the queue update, and STATUS_AF "0".
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_accident (HOSPCODE,QNO,PID,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,USER_REC,D_UPDATE,STATUS_AF)", _
                                                                "'" & vHcode & "','" & tmpSEQ & "','" & tmpPID & "','" & SqlText(acDATETIME_AE) & "','" & SqlText(acAETYPE) & "','" & SqlText(acAEPLACE) & "','" & SqlText(acTYPEIN_AE) & "','" & SqlText(acTRAFFIC) & "','" & SqlText(acVEHICLE) & "','" & SqlText(acALCOHOL) & "','" & SqlText(acNACROTIC_DRUG) & "','" & SqlText(acBELT) & "','" & SqlText(acHELMET) & "','" & SqlText(acAIRWAY) & "','" & SqlText(acSTOPBLEED) & "','" & SqlText(acSPLINT) & "','" & SqlText(acFLUID) & "','" & SqlText(acURGENCY) & "','" & SqlText(acCOMA_EYE) & "','" & SqlText(acCOMA_SPEAK) & "','" & SqlText(acCOMA_MOVEMENT) & "','" & vUSERID & "','" & tmpUpdate & "','0'")
        End If

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Clearing disables Save, and emptying tmpSEQ afterwards means a new row must be selected
        ' before the next save or delete.
        ClearData()
        Call ShowData()
        tmpSEQ = ""
    End Sub

    ''' <summary>
    ''' Pressing Enter in the date box reloads the list for the typed date. Any exception during the
    ''' reload is swallowed.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call ShowData()
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Shows the date picker. The handlers below copy its value into txtDATE_SERV and hide it
    ''' again.
    ''' </summary>
    Private Sub cmdDDISCHARGE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDDISCHARGE.Click
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Enter copies the picked date as dd/MM/yyyy, reloads the list and hides the picker. Errors
    ''' are swallowed like in the text-box handler.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                Call ShowData()
                DateTimePicker1.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the picker also commits its date and hides it, so ShowData can run again right after
    ''' the Enter handler.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        Call ShowData()
        DateTimePicker1.Visible = False
    End Sub

    ''' <summary>
    ''' Every value change commits immediately, so stepping through dates reloads the list once per
    ''' step.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Opens the appointment list, which sets the shared pPID when an appointment is picked. A
    ''' single matching person, excluding STATUS_AF "8", is loaded through SearchData. The chief
    ''' complaint is then filled from the appointment type, and type-in is set to "2".
    ''' </summary>
    Private Sub cmdSearchAppoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchAppoint.Click
        Dim frm As New frmAppointShow()
        frm.ShowDialog()

        If pPID <> "" Then

            ''''' ดึงข้อมูลบุคคล
            Dim rsPID As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If rsPID.Tables(0).Rows.Count = 1 Then
                tmpCID = rsPID.Tables(0).Rows(0)("CID").ToString()
                Call SearchData()
                ' Focus goes to the chief complaint box before its text is filled with the
                ' appointment type name.
                txtCHIEFCOMP.Select()
                txtCHIEFCOMP.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(apAPTYPE)
                txtTYPEIN.Text = "2"
                cboTYPEIN.SelectedValue = "2"

            ElseIf rsPID.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If
        ' pPID is emptied so that later dialogs do not see the selected appointment's patient.
        pPID = ""
    End Sub

    ''' <summary>
    ''' Hands the current patient's PID to the person form through the shared pPID, and clears it
    ''' once the dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        pPID = txtPID.Text
        Dim frm As New frmPersonAdd()
        frm.ShowDialog()
        pPID = ""
    End Sub

    ''' <summary>
    ''' vAddPerson is "1" only while the person form is open, which tells that form it was opened to
    ''' add a new person.
    ''' </summary>
    Private Sub cmdAddPerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPerson.Click
        vAddPerson = "1"
        Dim frm As New frmPersonAdd()
        frm.ShowDialog()
        vAddPerson = ""
    End Sub


End Class
