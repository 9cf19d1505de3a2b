' Imports each checked data file from ListView1 into its m_ table, then runs the stored adjustment
' scripts for those same files. ImportData walks the list in order and may first pass the matching
' m_ table to Turncate_table when chkImportNew is checked. It then calls one or more per-file
' loader routines, picked by the shared vImport43 setting. Once every checked file has loaded,
' AdjustDataInput runs all SQL statements stored in l_script for each checked file, unless
' CheckBox1 is checked. cmdStart_Click selects a fixed core set of twelve files and starts Timer1,
' and ImportData calls it back when tmpStart1 is set.
Imports MySql.Data.MySqlClient
Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the text of the list item being processed; ImportData and AdjustDataInput both
    ''' overwrite it per item, so after a pass it holds the last checked item's name.
    ''' </summary>
    Dim tmpFile As String
    ''' <summary>
    ''' Set to True by cmdStart_Click and not cleared anywhere here; ImportData tests it at the end
    ''' to decide whether to call that handler again.
    ''' </summary>
    Dim tmpStart1 As Boolean

    ''' <summary>
    ''' Items are handled strictly in ListView order; the Select matches the item text exactly, so a
    ''' checked item whose text matches no Case only gets its progress bars reset.
    ''' </summary>
    Private Sub ImportData()

        For Each LItem As ListViewItem In ListView1.Items
            If LItem.Checked Then
                tmpFile = LItem.SubItems(0).Text
                ' Reset before each file so that file's progress starts from zero.
                ProgressBar1.Value = 0
                Select Case tmpFile
                    Case "PERSON"
                        ' With chkImportNew checked, the target m_ table is passed to
                        ' Turncate_table before loading; unchecked, the loaders run against the
                        ' table as it stands.
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_person")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "PERSON"
                        Label5.Refresh()
                        PERSON()
                        ' Only the value "2" adds the second loader after PERSON; "1" or any other
                        ' value runs PERSON alone.
                        If vImport43 = "2" Then
                            PERSON2()
                        End If

                    Case "HOME"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_home")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "HOME"
                        Label5.Refresh()
                        ' Here the test is inverted: only "1" selects HOME, and every other
                        ' vImport43 value, not just "2", runs HOME2 in its place rather than as an
                        ' addition.
                        If vImport43 = "1" Then
                            HOME()
                        Else
                            HOME2()
                        End If

                    Case "ADDRESS"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_address")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "ADDRESS"
                        Label5.Refresh()
                        ADDRESS()
                        If vImport43 = "2" Then
                            ADDRESS2()
                        End If
                    Case "CARD"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_card")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "CARD"
                        Label5.Refresh()
                        ' Same inverted pattern: any value other than "1" replaces CARD with
                        ' CARD_XP.
                        If vImport43 = "1" Then
                            CARD()
                        Else
                            CARD_XP()
                        End If

                    Case "DEATH"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_death")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "DEATH"
                        Label5.Refresh()
                        DEATH()
                        If vImport43 = "2" Then
                            DEATH2()
                        End If
                    Case "CHRONIC"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_chronic")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "CHRONIC"
                        Label5.Refresh()
                        CHRONIC()
                    Case "DISABILITY"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_disability")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "DISABILITY"
                        Label5.Refresh()
                        DISABILITY()
                    Case "DRUGALLERGY"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_drugallergy")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "DRUGALLERGY"
                        Label5.Refresh()
                        DRUGALLERGY()
                    Case "PRENATAL"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_prenatal")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "PRENATAL"
                        Label5.Refresh()
                        PRENATAL()
                    Case "LABOR"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_labor")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "LABOR"
                        Label5.Refresh()
                        LABOR()

                    Case "NEWBORN"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_newborn")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "NEWBORN"
                        Label5.Refresh()
                        NEWBORN()
                    Case "WOMEN"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_women")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "WOMEN"
                        Label5.Refresh()
                        WOMEN()
                    Case "VILLAGE"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_village")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "VILLAGE"
                        Label5.Refresh()
                        VILLAGE()
                    Case "PROVIDER"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_provider")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "PROVIDER"
                        Label5.Refresh()
                        PROVIDER()

                    Case "COMMUNITY_ACTIVITY"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_community_activity")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "COMMUNITY_ACTIVITY"
                        Label5.Refresh()
                        COMMUNITY_ACTIVITY()

                    Case "SERVICE"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_service")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "SERVICE"
                        Label5.Refresh()
                        SERVICE()
                    Case "DIAGNOSIS_OPD"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_diagnosis_opd")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "DIAGNOSIS_OPD"
                        Label5.Refresh()
                        DIAGNOSIS_OPD()
                    Case "DRUG_OPD"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_drug_opd")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "DRUG_OPD"
                        Label5.Refresh()
                        DRUG_OPD()
                    Case "PROCEDURE_OPD"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_procedure_opd")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "PROCEDURE_OPD"
                        Label5.Refresh()
                        If vImport43 = "1" Then
                            PROCEDURE_OPD()
                        Else
                            ' Outside mode "1" these three loaders replace PROCEDURE_OPD and
                            ' always run in this fixed order.
                            PROCEDURE_OPD_XP1()
                            PROCEDURE_OPD_XP2()
                            PROCEDURE_OPD_XP3()

                        End If
                    Case "CHARGE_OPD"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_charge_opd")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "CHARGE_OPD"
                        Label5.Refresh()
                        CHARGE_OPD()

                    Case "EPI"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_epi")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "EPI"
                        Label5.Refresh()
                        ' EPI(1) always runs; in mode "2" parameters 2 through 6 follow, giving
                        ' six calls in total.
                        EPI(1)
                        If vImport43 = "2" Then
                            EPI(2)
                            EPI(3)
                            EPI(4)
                            EPI(5)
                            EPI(6)

                        End If
                    Case "FP"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_fp")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "FP"
                        Label5.Refresh()
                        FP()

                    Case "ANC"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_anc")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "ANC"
                        Label5.Refresh()
                        ' ANC(1) always runs; ANC(2) is added only in mode "2".
                        ANC(1)
                        If vImport43 = "2" Then

                            ANC(2)
                        End If

                    Case "NUTRITION"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_nutrition")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "NUTRITION"
                        Label5.Refresh()
                        ' NUTRITION(1) always runs; parameters 2 and 3 follow only in mode "2".
                        NUTRITION(1)
                        If vImport43 = "2" Then
                            NUTRITION(2)
                            NUTRITION(3)
                        End If

                    Case "POSTNATAL"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_postnatal")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "POSTNATAL"
                        Label5.Refresh()
                        POSTNATAL()
                    Case "NEWBORNCARE"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_newborncare")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "NEWBORNCARE"
                        Label5.Refresh()
                        NEWBORNCARE()
                    Case "NCDSCREEN"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_ncdscreen")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "NCDSCREEN"
                        Label5.Refresh()
                        If vImport43 = "1" Then
                            NCDSCREEN()
                        Else
                            NCDSCREEN_XP()

                        End If

                    Case "SPECIALPP"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_specialpp")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "SPECIALPP"
                        Label5.Refresh()
                        SPECIALPP()
                    Case "COMMUNITY_SERVICE"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_community_service")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม  " & "COMMUNITY_SERVICE"
                        Label5.Refresh()
                        COMMUNITY_SERVICE()

                    Case "ACCIDENT"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_accident")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม  " & "ACCIDENT"
                        Label5.Refresh()

                        ACCIDENT()

                    Case "CHRONICFU"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table(" m_chronicfu")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม  " & "CHRONICFU"
                        Label5.Refresh()

                        CHRONICFU()
                    Case "DENTAL"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_dental")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม  " & "DENTAL"
                        Label5.Refresh()
                        DENTAL()

                    Case "APPOINTMENT"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_appointment")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม  " & "APPOINTMENT"
                        Label5.Refresh()
                        ' Unlike EPI, here mode "1" makes six calls with parameters 1 to 6, and
                        ' any other mode makes only APPOINTMENT(1).
                        If vImport43 = "1" Then
                            APPOINTMENT(1)
                            APPOINTMENT(2)
                            APPOINTMENT(3)
                            APPOINTMENT(4)
                            APPOINTMENT(5)
                            APPOINTMENT(6)
                        Else
                            APPOINTMENT(1)
                        End If
                    Case "REHABILITATION"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_rehabilitation")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "REHABILITATION"
                        Label5.Refresh()
                        REHABILITATION(1)
                        If vImport43 = "2" Then
                            REHABILITATION(2)
                        End If
                    Case "SURVEILLANCE"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_surveillance")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "SURVEILLANCE"
                        Label5.Refresh()
                        SURVEILLANCE()

                    Case "LABFU"
                        If chkImportNew.Checked = True Then
                            Lc_BusinessEntity.Turncate_table("m_labfu")
                        End If
                        Label5.Text = "ดึงข้อมูลแฟ้ม " & "LABFU"
                        Label5.Refresh()
                        ' The two modes call the lab routines in different orders. Mode "1" runs
                        ' LABPRICE before LABFU and LABFU2; other modes run LABFU first, then
                        ' LABPRICE_XP, then UpdateLABFU. Keep each order when editing.
                        If vImport43 = "1" Then

                            LABPRICE()
                            LABFU()
                            LABFU2()
                        Else
                            LABFU()
                            LABPRICE_XP()
                            UpdateLABFU()

                        End If
                End Select
                ' ProgressBar2 is cleared after each file so that the adjustment pass starts from
                ' zero.
                ProgressBar2.Value = 0
            End If
        Next
        ' Adjustment starts only after every checked file has been imported, and the whole pass is
        ' skipped when CheckBox1 is checked.
        If CheckBox1.Checked = False Then
            AdjustDataInput()
        End If

        ' When tmpStart1 is set, the Start handler is invoked directly with cmdStart as sender,
        ' which reselects the core files and enables Timer1 again.
        If tmpStart1 = True Then
            cmdStart_Click(cmdStart, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Second pass over the same checked items, still in list order; Label7 names the file whose
    ''' scripts are running, and the wait cursor covers the whole pass.
    ''' </summary>
    Private Sub AdjustDataInput()
        Cursor.Current = Cursors.WaitCursor
        For Each LItem As ListViewItem In ListView1.Items
            If LItem.Checked Then
                tmpFile = LItem.SubItems(0).Text
                ProgressBar2.Value = 0
                Label7.Text = "ปรับปรุงข้อมูลแฟ้ม " & tmpFile
                Label7.Refresh()
                AdjustData(tmpFile)
            End If
        Next
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads every l_script row whose M_TABLE equals strTable and executes each row's SQL_STM
    ''' through UpdateSQL, in the order the rows come back. A file with no script rows does nothing.
    ''' </summary>
    Private Sub AdjustData(strTable As String)
        Dim i As Integer
        Dim dsTables As DataSet
        ' The file name is passed through MySqlHelper.EscapeString before it is placed inside the
        ' quoted WHERE value.
        dsTables = Lc_Business.SELECT_TABLE("*", "l_script", " WHERE M_TABLE = '" & MySqlHelper.EscapeString(strTable) & "' ")
        If dsTables.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsTables.Tables(0).Rows.Count - 1
                ' The statement is shown in txtScript before it is executed, so the text box holds
                ' the statement that is running at that moment.
                txtScript.Text = dsTables.Tables(0).Rows(i).Item("SQL_STM")
                txtScript.Refresh()
                Lc_BusinessEntity.UpdateSQL(dsTables.Tables(0).Rows(i).Item("SQL_STM"))
                ' Percentage of rows done. The "/" operator yields a Double that is rounded on
                ' assignment, so with 3 rows the bar reads 33, 67, then 100; the last row always
                ' gives exactly 100.
                ProgressBar2.Value = ((i + 1) * 100) / dsTables.Tables(0).Rows.Count
                ProgressBar2.Refresh()

            Next i
        End If

    End Sub


    ''' <summary>
    ''' Starts an automatic run: it flags tmpStart1, replaces the current selection with the core
    ''' files, and starts Timer1 if at least one is present.
    ''' </summary>
    Private Sub cmdStart_Click(sender As Object, e As System.EventArgs) Handles cmdStart.Click

        tmpStart1 = True
        Dim i As Integer
        ' All checks, including chkAll, are cleared first so that only the core set chosen below
        ' stays selected.
        chkAll.Checked = False
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = False
        Next i

        For i = 0 To ListView1.Items.Count - 1
            ' Twelve core files are selected by exact item text; Items(i).Text is the same value
            ' ImportData reads as SubItems(0).Text.
            If ListView1.Items(i).Text = "ADDRESS" Or ListView1.Items(i).Text = "CARD" Or ListView1.Items(i).Text = "HOME" Or ListView1.Items(i).Text = "PERSON" Or ListView1.Items(i).Text = "DEATH" Or ListView1.Items(i).Text = "WOMEN" Or ListView1.Items(i).Text = "DISABILITY" Or ListView1.Items(i).Text = "PRENATAL" Or ListView1.Items(i).Text = "LABOR" Or ListView1.Items(i).Text = "NEWBORN" Or ListView1.Items(i).Text = "DRUGALLERGY" Or ListView1.Items(i).Text = "CHRONIC" Then
                ListView1.Items(i).Checked = True

            End If
        Next i
        Dim tmpChk As Integer = 0
        Dim Litem As ListViewItem


        ' Counts the items left checked after the preselection above.
        For Each Litem In ListView1.Items
            If Litem.Checked Then tmpChk = tmpChk + 1
        Next
        ' The warning shows only when none of the twelve names exists in ListView1, because the
        ' loop above checked every one that does.
        If tmpChk = 0 Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการทำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Timer1 is enabled and started, and Start is disabled with Stop enabled while the run
            ' is under way.
            Timer1.Enabled = True
            Timer1.Start()
            cmdStart.Enabled = False
            cmdStop.Enabled = True
        End If
    End Sub

End Class
