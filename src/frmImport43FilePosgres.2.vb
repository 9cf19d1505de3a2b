' Imports a set of selected data files into database tables, either once on demand or repeatedly
' on a timer, and then can run a per-file adjustment pass. cmdProcess_Click and Timer1_Tick each
' build an update-time string into tmpUpdateTime and call ImportData. ImportData walks the checked
' ListView1 items, can empty each file's table first, and calls one routine per file name.
' cmdStart_Click and cmdStop_Click switch timed mode through the tmpStart1 flag. While that flag
' is True, ImportData ends by calling cmdStart_Click again, which resets the selection to five
' fixed files and keeps Timer1 running.
Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the file being processed, taken from the checked item's first subitem. ImportData
    ''' and AdjustDataInput both overwrite it for each item, so after a run it holds the last
    ''' checked name.
    ''' </summary>
    Dim tmpFile As String
    ''' <summary>
    ''' True while timed mode is on. cmdStart_Click sets it and cmdStop_Click clears it, and
    ''' ImportData reads it at the end to decide whether to re-enter cmdStart_Click.
    ''' </summary>
    Dim tmpStart1 As Boolean
    ''' <summary>
    ''' Update-time string written just before each ImportData call. The timer path stores the
    ''' year-converted string as it is, while the manual path reformats its first eight characters
    ''' with dashes, so its shape depends on which path set it.
    ''' </summary>
    Dim tmpUpdateTime As String

    ''' <summary>
    ''' Starts timed mode by forcing the selection to a fixed set of five files and then enabling
    ''' Timer1. The first import waits for a tick rather than running immediately. ImportData also
    ''' calls this method at the end of every run while tmpStart1 is True.
    ''' </summary>
    Private Sub cmdStart_Click(sender As System.Object, e As System.EventArgs) Handles cmdStart.Click


        ' Set before the selection check, so the flag stays True even if the method returns early
        ' on an empty selection.
        tmpStart1 = True

        ' Clearing chkAll and every item first discards any files the user had picked, so timed
        ' mode imports only the five names matched below.
        chkAll.Checked = False
        Dim it As Integer
        For it = 0 To ListView1.Items.Count - 1
            ListView1.Items(it).Checked = False
        Next

        ' Items are matched by their Text. If none of these five names exists in ListView1,
        ' nothing ends up checked and the count check below stops the start.
        For it = 0 To ListView1.Items.Count - 1
            If ListView1.Items(it).Text = "ADDRESS" Or ListView1.Items(it).Text = "CARD" Or ListView1.Items(it).Text = "HOME" _
                Or ListView1.Items(it).Text = "PERSON" Or ListView1.Items(it).Text = "DEATH" Then
                ListView1.Items(it).Checked = True
            End If
        Next

        ' Counts the checked items. Zero shows a warning and returns before the timer or buttons
        ' change.
        Dim i As Integer = 0
        For Each chk As ListViewItem In ListView1.Items
            If chk.Checked = True Then i = i + 1
        Next
        If i = 0 Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการทำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Timer1 keeps running between ticks, and cmdStop_Click is the only code here that stops
        ' it.
        Timer1.Enabled = True
        Timer1.Start()
        ' Swapping the button states stops a second start from being requested while timed mode
        ' runs. cmdStop_Click swaps them back.
        cmdStart.Enabled = False
        cmdStop.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs one scheduled import. The Interval set here applies from the next tick onward, so the
    ''' first tick after cmdStart_Click uses whatever interval Timer1 already had. For example,
    ''' NumericUpDown1 at 5 gives 60000 * 5 = 300000 ms, a five-minute gap between later runs. A
    ''' value of 0 gives an Interval of 0, which the WinForms timer rejects with an exception.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        ' 1000 = 1 sec
        Timer1.Interval = (60000 * NumericUpDown1.Value) 'change to min

        ' Subtracts 543 from the first four characters of the text that
        ' Lc_Business.MySQL_Sysdate_add returns for NumericUpDown1's value, then appends the next
        ' ten characters. For example, text beginning "2566" gives 2566 - 543 = 2023. The text
        ' needs at least 14 characters or Substring throws, and a non-numeric prefix fails the
        ' implicit numeric conversion.
        Dim tmp11 As String = (Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString.Substring(0, 4) - 543) & _
                                Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString.Substring(4, 10)

        ' Unlike cmdProcess_Click, this path inserts no dashes, so tmpUpdateTime keeps the
        ' converted year followed by the raw ten characters.
        tmpUpdateTime = tmp11
        ' Runs synchronously on the UI thread, so the form handles no other clicks until the whole
        ' run has finished. That includes the adjustment pass and any restart.
        ImportData()

        '//refresh date time
        Label17.Text = Thaidate_D_UPDATE((Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        ' After the import completes, shows the current time from Lc_Business.MySQL_Sysdate,
        ' converted the same way and passed through Thaidate_D_UPDATE. Refresh repaints it at
        ' once.
        Label17.Refresh()

    End Sub

    ''' <summary>
    ''' Stops timed mode. Clearing tmpStart1 is what stops the next ImportData from re-entering
    ''' cmdStart_Click.
    ''' </summary>
    Private Sub cmdStop_Click(sender As System.Object, e As System.EventArgs) Handles cmdStop.Click
        Timer1.Stop()
        Timer1.Enabled = False
        cmdStart.Enabled = True
        cmdStop.Enabled = False
        tmpStart1 = False
    End Sub

    ''' <summary>
    ''' Runs one import immediately using the user's current checkbox selection, without touching
    ''' the timer.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click

        Dim i As Integer = 0
        For Each chk As ListViewItem In ListView1.Items
            If chk.Checked = True Then i = i + 1
        Next
        If i = 0 Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการทำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Built the same way as in Timer1_Tick, then reshaped below.
        Dim tmp11 As String = (Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString.Substring(0, 4) - 543) & _
                            Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString.Substring(4, 10)
        ' Takes characters 0-3, 4-5 and 6-7 of the converted string and joins them with dashes.
        ' For example, "20231231" followed by more characters becomes "2023-12-31". Anything after
        ' the eighth character is dropped.
        Dim strDate As String() = {tmp11.Substring(0, 4), "-", tmp11.Substring(4, 2), "-", tmp11.Substring(6, 2)}

        tmp11 = String.Concat(strDate)
        tmpUpdateTime = tmp11
        ' If timed mode is on, ImportData ends by calling cmdStart_Click, which replaces the
        ' user's selection with the five fixed files.
        ImportData()

        ' Shown only after ImportData returns, which includes the adjustment pass when CheckBox1
        ' is unchecked.
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Imports every checked file in list order. For each file, chkImportNew decides whether its
    ''' table is emptied first; when it is unchecked, existing table contents are left in place.
    ''' Names with no matching Case are passed over silently. After the loop, the adjustment pass
    ''' runs and then the timed-mode restart, in that order.
    ''' </summary>
    Private Sub ImportData()

        Dim lvi As ListViewItem
        For Each lvi In ListView1.Items
            If lvi.Checked = True Then

                ' SubItems(0) is the item's own Text, the same value that cmdStart_Click matched
                ' on.
                tmpFile = lvi.SubItems(0).Text
                ProgressBar1.Value = 0

                ' Every Case follows one pattern: optional truncate, then status text, then the
                ' import routine. A new file needs both a Case here and an item in ListView1 so
                ' that it can be selected.
                Select Case tmpFile
                    Case "ACCIDENT"
                        ' Truncation runs before the import routine, so if that routine fails
                        ' afterwards the table is left empty.
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_accident")
                        Label5.Text = "ดึงข้อมูลแฟ้ม ACCIDENT"
                        Label5.Refresh()
                        ACCIDENT()

                    Case "PERSON"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_person")
                        Label5.Text = "ดึงข้อมูลแฟ้ม PERSON"
                        Label5.Refresh()
                        PERSON()

                    Case "HOME"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_home")
                        Label5.Text = "ดึงข้อมูลแฟ้ม HOME"
                        Label5.Refresh()
                        HOME()

                    Case "CARD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_card")
                        Label5.Text = "ดึงข้อมูลแฟ้ม CARD"
                        Label5.Refresh()
                        CARD()

                    Case "ADDRESS"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_address")
                        Label5.Text = "ดึงข้อมูลแฟ้ม ADDRESS"
                        Label5.Refresh()
                        ADDRESS()

                    Case "CHRONIC"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_chronic")
                        Label5.Text = "ดึงข้อมูลแฟ้ม CHRONIC"
                        Label5.Refresh()
                        CHRONIC()

                    Case "DEATH"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_death")
                        Label5.Text = "ดึงข้อมูลแฟ้ม DEATH"
                        Label5.Refresh()
                        DEATH()

                    Case "DRUGALLERGY"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_drugallergy")
                        Label5.Text = "ดึงข้อมูลแฟ้ม DRUGALLERGY"
                        Label5.Refresh()
                        DRUGALLERGY()

                    Case "PROVIDER"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_provider")
                        Label5.Text = "ดึงข้อมูลแฟ้ม PROVIDER"
                        Label5.Refresh()
                        PROVIDER()

                    Case "PRENATAL"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_prenatal")
                        Label5.Text = "ดึงข้อมูลแฟ้ม PRENATAL"
                        Label5.Refresh()
                        PRENATAL()

                    Case "NEWBORN"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_newborn")
                        Label5.Text = "ดึงข้อมูลแฟ้ม NEWBORN"
                        Label5.Refresh()
                        NEWBORN()

                    Case "VILLAGE"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_village")
                        Label5.Text = "ดึงข้อมูลแฟ้ม VILLAGE"
                        Label5.Refresh()
                        VILLAGE()

                    Case "WOMEN"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_women")
                        Label5.Text = "ดึงข้อมูลแฟ้ม WOMEN"
                        Label5.Refresh()
                        WOMEN()

                    Case "LABOR"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_labor")
                        Label5.Text = "ดึงข้อมูลแฟ้ม LABOR"
                        Label5.Refresh()
                        LABOR()

                    Case "SERVICE"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_service")
                        Label5.Text = "ดึงข้อมูลแฟ้ม SERVICE"
                        Label5.Refresh()
                        SERVICE()

                    Case "DISABILITY"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_disability")
                        Label5.Text = "ดึงข้อมูลแฟ้ม DISABILITY"
                        Label5.Refresh()
                        DISABILITY()

                    Case "DIAGNOSIS_OPD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_diagnosis_opd")
                        Label5.Text = "ดึงข้อมูลแฟ้ม DIAGNOSIS_OPD"
                        Label5.Refresh()
                        DIAGNOSIS_OPD()

                    Case "EPI"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_epi")
                        Label5.Text = "ดึงข้อมูลแฟ้ม EPI"
                        Label5.Refresh()
                        ' EPI is imported by two routines, EPI1 then EPI2, and both run after a
                        ' single truncate of its table.
                        EPI1()
                        EPI2()

                    Case "LABFU"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_labfu")
                        Label5.Text = "ดึงข้อมูลแฟ้ม LABFU"
                        Label5.Refresh()
                        LABFU1()

                    Case "SPECIALPP"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_specialpp")
                        Label5.Text = "ดึงข้อมูลแฟ้ม SPECIALPP"
                        Label5.Refresh()
                        SPECIALPP()

                    Case "NCDSCREEN"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_ncdscreen")
                        Label5.Text = "ดึงข้อมูลแฟ้ม NCDSCREEN"
                        Label5.Refresh()
                        NCDSCREEN()

                    Case "ANC"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_anc")
                        Label5.Text = "ดึงข้อมูลแฟ้ม ANC"
                        Label5.Refresh()
                        ANC()

                    Case "COMMUNITY_SERVICE"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_community_service")
                        Label5.Text = "ดึงข้อมูลแฟ้ม COMMUNITY_SERVICE"
                        Label5.Refresh()
                        COMMUNITY_SERVICE()

                    Case "COMMUNITY_ACTIVITY"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_community_activity")
                        Label5.Text = "ดึงข้อมูลแฟ้ม COMMUNITY_ACTIVITY"
                        Label5.Refresh()
                        COMMUNITY_ACTIVITY()

                    Case "DENTAL"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_dental")
                        Label5.Text = "ดึงข้อมูลแฟ้ม DENTAL"
                        Label5.Refresh()
                        DENTAL()

                    Case "FP"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_fp")
                        Label5.Text = "ดึงข้อมูลแฟ้ม FP"
                        Label5.Refresh()
                        FP()

                    Case "CHRONICFU"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table(" m_chronicfu")
                        Label5.Text = "ดึงข้อมูลแฟ้ม CHRONICFU"
                        Label5.Refresh()
                        CHRONICFU()

                    Case "POSTNATAL"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_postnatal")
                        Label5.Text = "ดึงข้อมูลแฟ้ม POSTNATAL"
                        Label5.Refresh()
                        POSTNATAL()

                    Case "NEWBORNCARE"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_newborncare")
                        Label5.Text = "ดึงข้อมูลแฟ้ม NEWBORNCARE"
                        Label5.Refresh()
                        NEWBORNCARE()

                    Case "ADMISSION"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_admission")
                        Label5.Text = "ดึงข้อมูลแฟ้ม ADMISSION"
                        Label5.Refresh()
                        ADMISSION()

                    Case "APPOINTMENT"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_appointment")
                        Label5.Text = "ดึงข้อมูลแฟ้ม APPOINTMENT"
                        Label5.Refresh()
                        APPOINTMENT()

                    Case "NUTRITION"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_nutrition")
                        Label5.Text = "ดึงข้อมูลแฟ้ม NUTRITION"
                        Label5.Refresh()
                        NUTRITION()

                    Case "ICF"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_icf")
                        Label5.Text = "ดึงข้อมูลแฟ้ม ICF"
                        Label5.Refresh()
                        ICF()

                    Case "FUNCTIONAL"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_functional")
                        Label5.Text = "ดึงข้อมูลแฟ้ม FUNCTIONAL"
                        Label5.Refresh()
                        FUNCTIONAL()

                    Case "CHARGE_IPD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_charge_ipd")
                        Label5.Text = "ดึงข้อมูลแฟ้ม CHARGE_IPD"
                        Label5.Refresh()
                        CHARGE_IPD()

                    Case "REHABILITATION"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_rehabilitation")
                        Label5.Text = "ดึงข้อมูลแฟ้ม REHABILITATION"
                        Label5.Refresh()
                        REHABILITATION()

                    Case "SURVEILLANCE"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_surveillance")
                        Label5.Text = "ดึงข้อมูลแฟ้ม SURVEILLANCE"
                        Label5.Refresh()
                        SURVEILLANCE()

                    Case "DRUG_IPD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_drug_ipd")
                        Label5.Text = "ดึงข้อมูลแฟ้ม DRUG_IPD"
                        Label5.Refresh()
                        DRUG_IPD()

                    Case "DRUG_OPD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_opd")
                        Label5.Text = "ดึงข้อมูลแฟ้ม DRUG_OPD"
                        Label5.Refresh()
                        DRUG_OPD()

                    Case "PROCEDURE_IPD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_procedure_ipd")
                        Label5.Text = "ดึงข้อมูลแฟ้ม PROCEDURE_IPD"
                        Label5.Refresh()
                        PROCEDURE_IPD()

                    Case "PROCEDURE_OPD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_procedure_opd")
                        Label5.Text = "ดึงข้อมูลแฟ้ม PROCEDURE_OPD"
                        Label5.Refresh()
                        PROCEDURE_OPD()

                    Case "CHARGE_OPD"
                        If chkImportNew.Checked = True Then Lc_BusinessEntity.Turncate_table("m_charge_opd")
                        Label5.Text = "ดึงข้อมูลแฟ้ม CHARGE_OPD"
                        Label5.Refresh()
                        CHARGE_OPD()

                End Select
                ' Reset after each checked file, whether or not a Case matched.
                ProgressBar2.Value = 0

            End If
        Next

        ' When CheckBox1 is checked, the adjustment pass is skipped entirely.
        If CheckBox1.Checked = False Then
            AdjustDataInput()
        End If
        ' Re-entering cmdStart_Click re-selects the five fixed files and leaves Timer1 running. If
        ' none of those names is present, it shows the empty-selection warning and returns before
        ' touching the timer.
        If tmpStart1 = True Then cmdStart_Click(cmdStart, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Runs AdjustData on each checked file name in list order, only after the import loop has
    ''' finished for all of them.
    ''' </summary>
    Private Sub AdjustDataInput()

        ' The wait cursor stays set for the whole loop and is restored only after the loop
        ' completes.
        Cursor.Current = Cursors.WaitCursor
        Dim lvi As ListViewItem
        For Each lvi In ListView1.Items
            If lvi.Checked = True Then
                tmpFile = lvi.SubItems(0).Text
                ProgressBar2.Value = 0
                Label7.Text = "ปรับปรุงข้อมูลแฟ้ม " & tmpFile
                Label7.Refresh()
                ' AdjustData receives only the file name. ProgressBar2 and Label7 are reset for
                ' each file before each call.
                AdjustData(tmpFile)
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub

End Class
