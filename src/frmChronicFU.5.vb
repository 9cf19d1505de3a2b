' Lets a user pick a chronic follow-up visit from a list, load its measurements and lifestyle
' codes into the form, save it, and then recompute a screening category for every visit of the
' current patient. Clicking ListView1 runs ListViewAction, which reads m_chronicfu by ROWID and
' then m_specialpp by that visit's SEQ to fill text boxes, hidden labels and combo boxes. Saving
' runs SaveData and LabFUdata, copies lab results into the FBS and HA1C columns, and then
' CheckPingpong rebuilds SCREEN_TYPE from threshold rows in l_pingpong_config. The fields
' tmpRowID, tmpUPDATE and pPID carry state between these steps, and each combo's label mirrors the
' code the combo shows.
Partial Public Class frmChronicFU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the visit whose ROWID is in the selected list row, and enables Save only when tmpRowID
    ''' is non-empty.
    ''' </summary>
    Private Sub ListViewAction()

        ' With several items selected, the loop keeps the second column of the last one; with none
        ' selected, tmpRowID keeps whatever it held before, so the earlier visit is reloaded.
        Dim i As Integer
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim ItemX As ListViewItem = ListView1.SelectedItems(i)
            tmpRowID = ItemX.SubItems(1).Text

        Next i

        If tmpRowID <> "" Then
            Dim dsdata As DataSet
            dsdata = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                                        " m_chronicfu", _
                                                        " WHERE ROWID = '" & tmpRowID & "'")
            ' If no row matches, the boxes and combos keep their earlier contents, yet Save is
            ' still enabled below.
            If dsdata.Tables(0).Rows.Count > 0 Then
                ' Adds 543 to the four-digit year and keeps month and day, e.g. DATE_SERV 20240315
                ' gives 25670315, shown as 15/03/2567; the stored value needs at least eight
                ' characters in yyyyMMdd form or Substring and ParseExact throw.
                txtDATE_SERV.Text = DateTime.ParseExact(dsdata.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & dsdata.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' SEQ ties this visit to its rows in m_specialpp, queried further down.
                Dim SEQ As String = dsdata.Tables(0).Rows(0).Item("SEQ")


                ' Each measurement is copied only when not DBNull; a null column leaves the box
                ' with its previous text rather than blanking it.
                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("WEIGHT")) Then
                    txtWEIGHT.Text = dsdata.Tables(0).Rows(0).Item("WEIGHT")
                End If

                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("HEIGHT")) Then
                    txtHEIGHT.Text = dsdata.Tables(0).Rows(0).Item("HEIGHT")
                End If

                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("WAIST_CM")) Then
                    txtWAIST_CM.Text = dsdata.Tables(0).Rows(0).Item("WAIST_CM")
                End If

                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("SBP")) Then
                    txtSBP.Text = dsdata.Tables(0).Rows(0).Item("SBP")
                End If

                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("DBP")) Then
                    txtDBP.Text = dsdata.Tables(0).Rows(0).Item("DBP")
                End If

                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("FOOT")) Then
                    txtFOOT.Text = dsdata.Tables(0).Rows(0).Item("FOOT")
                End If

                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("RETINA")) Then
                    txtRETINA.Text = dsdata.Tables(0).Rows(0).Item("RETINA")
                End If

                If Not IsDBNull(dsdata.Tables(0).Rows(0).Item("PROVIDER")) Then
                    txtPROVIDER.Text = dsdata.Tables(0).Rows(0).Item("PROVIDER")
                End If


                ' CheckData runs after the boxes are filled, so it sees this visit's values.
                CheckData()

                ' tmpUPDATE becomes True only once a visit row has been found.
                tmpUPDATE = True

                Dim dtSMOKE As DataSet

                ' Only the first matching row is used, and rows with STATUS_AF '8' are ignored, as
                ' in every lookup of this method.
                dtSMOKE = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", _
                                                       "m_specialpp", _
                                                       " WHERE (PPSPECIAL LIKE '1B50%' OR PPSPECIAL = '1B51' OR PPSPECIAL = '1B52') AND SEQ = '" & SEQ & "' AND STATUS_AF <> '8' ")

                ' The label is set first and the combo then selects the item whose value equals
                ' that code; with no match, both keep their previous contents.
                If dtSMOKE.Tables(0).Rows.Count > 0 Then
                    lblSMOKE.Text = dtSMOKE.Tables(0).Rows(0).Item("PPSPECIAL")
                    cboSMOKE.SelectedValue = lblSMOKE.Text
                End If


                Dim dtAlcohol As DataSet
                ' Same pattern for the first alcohol code group, matched by prefix.
                dtAlcohol = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", _
                                                       "m_specialpp", _
                                                       " WHERE (PPSPECIAL LIKE '1B60%') AND SEQ = '" & SEQ & "' AND STATUS_AF <> '8' ")

                If dtAlcohol.Tables(0).Rows.Count > 0 Then
                    lblAlcohol.Text = dtAlcohol.Tables(0).Rows(0).Item("PPSPECIAL")
                    cboAlcohol.SelectedValue = lblAlcohol.Text
                End If

                Dim dtAlcohol2 As DataSet
                ' Same pattern for the second alcohol code group.
                dtAlcohol2 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", _
                                                       "m_specialpp", _
                                                       " WHERE (PPSPECIAL LIKE '1B61%') AND SEQ = '" & SEQ & "' AND STATUS_AF <> '8' ")

                If dtAlcohol2.Tables(0).Rows.Count > 0 Then
                    lblAlcohol2.Text = dtAlcohol2.Tables(0).Rows(0).Item("PPSPECIAL")
                    cboAlcohol2.SelectedValue = lblAlcohol2.Text
                End If


                Dim dtSMOKE_TYPE As DataSet

                ' Any of four prefixes counts as a smoking-type code; the result fills cboSmoke2,
                ' which cboSMOKE_SelectionChangeCommitted may later disable.
                dtSMOKE_TYPE = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL", _
                                                       "m_specialpp", _
                                                       " WHERE (PPSPECIAL LIKE '1B53%' OR PPSPECIAL LIKE '1B54%' OR PPSPECIAL LIKE '1B55%' OR PPSPECIAL LIKE '1B56%') AND SEQ = '" & SEQ & "' AND STATUS_AF <> '8' ")

                If dtSMOKE_TYPE.Tables(0).Rows.Count > 0 Then
                    lblSMOKE2.Text = dtSMOKE_TYPE.Tables(0).Rows(0).Item("PPSPECIAL")
                    cboSmoke2.SelectedValue = lblSMOKE2.Text
                End If


            End If
            cmdSave.Enabled = True
        Else
            ' Without a ROWID there is no visit to save.
            cmdSave.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Each click reloads whatever is selected at that moment.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click


        ListViewAction()

    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: save the form, refresh lab data, copy lab values into the
    ''' visit rows, then classify, because classification reads those copied values.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        SaveData()


        LabFUdata()

        ' Copies LABRESULT into FBS for each of the patient's visits that has a lab row with
        ' either test code, a result above zero and STATUS_AF not '8'; IFNULL turns a missing
        ' result into 0 so it is skipped.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_labfu A JOIN  m_chronicfu B ON(A.SEQ = B.SEQ) ", _
                                                      "B.FBS = A.LABRESULT", _
                                                      "  (LABTEST = '0531002' OR LABTEST = '0531101') AND IFNULL(LABRESULT,0) > 0 AND A.STATUS_AF <> '8' AND B.PID = '" & pPID & "' ")

        ' Same copy for HA1C, using a single test code.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_labfu A JOIN  m_chronicfu B ON(A.SEQ = B.SEQ) ", _
                                                     "B.HA1C = A.LABRESULT", _
                                                     "  (LABTEST = '0531601') AND IFNULL(LABRESULT,0) > 0 AND A.STATUS_AF <> '8'  AND B.PID = '" & pPID & "' ")

        ' Must come after the two copies above, since its thresholds compare FBS and HA1C.
        CheckPingpong()


    End Sub
    ''' <summary>
    ''' Rebuilds SCREEN_TYPE for all m_chronicfu rows of pPID in the order 3, 7, 6, 5, 4; steps 6, 5
    ''' and 4 touch only rows still at '3', so the first of them a row qualifies for wins, and rows
    ''' already set to 7 are skipped.
    ''' </summary>
    Private Sub CheckPingpong()
        ' Resets every visit of the patient to '3', the baseline the later steps test for; without
        ' it, categories from an earlier save would persist.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("  m_chronicfu ", _
                                                     " SCREEN_TYPE = '3' ", _
                                                     "  PID = '" & pPID & "' ")

        Dim ds As DataSet
        Dim SBPDBP, SBPDBP0, SBPDBP1, SBPDBP2, SBPDBPCHECK, SBPDBPCHECK0, SBPDBPWHERE, CHRONIC, DIAGCODE, CHECKLAB, HBA1C, HBA1C0, FBS, FBS0, HBA1Cwhere, FBSwhere, SBPwhere, DBPwhere As String
        ' Only the first config row of each TYPE is read; if a TYPE has no row, its step is
        ' skipped.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        If ds.Tables(0).Rows.Count > 0 Then
            DIAGCODE = ds.Tables(0).Rows(0).Item("DIAGCODE")
            ' DIAGCODE is a comma list, and Replace turns "A,B" into IN('A','B'). A visit
            ' qualifies when the patient has a chronic record in that list with TYPEDISCH '03',
            ' diagnosed on or before the visit date; unlike the later steps, this one does not
            ' require SCREEN_TYPE '3'.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronic A JOIN  m_chronicfu B ON(A.PID = B.PID)", _
                                                             " SCREEN_TYPE = '7' ", _
                                                             "  CHRONIC IN('" & DIAGCODE.Replace(",", "','") & "' ) AND TYPEDISCH = '03' AND A.STATUS_AF <> '8' AND DATE_DIAG <= DATE_SERV AND B.PID = '" & pPID & "' ")
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' A lower bound is the column name plus the operator from an S column plus a value,
            ' e.g. S7 ">=" and HBA1C1 "7" give "HA1C >=7"; an upper bound is added with AND only
            ' when its operator column is non-empty, giving e.g. "(HA1C >=7 AND HA1C <8)". These
            ' pieces go into SQL as raw text, so the config must hold valid operators and numbers.
            HBA1C0 = "HA1C " & ds.Tables(0).Rows(0).Item("S7") & ds.Tables(0).Rows(0).Item("HBA1C1")
            HBA1Cwhere = ""
            If ds.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1Cwhere = " AND HA1C " & ds.Tables(0).Rows(0).Item("S8") & ds.Tables(0).Rows(0).Item("HBA1C2")
            End If
            FBS0 = "FBS " & ds.Tables(0).Rows(0).Item("S5") & ds.Tables(0).Rows(0).Item("FBS1")
            FBSwhere = ""
            If ds.Tables(0).Rows(0).Item("S6") <> "" Then
                FBSwhere = " AND FBS  " & ds.Tables(0).Rows(0).Item("S6") & ds.Tables(0).Rows(0).Item("FBS2")
            End If
            If ds.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1Cwhere = " AND HA1C " & ds.Tables(0).Rows(0).Item("S8") & ds.Tables(0).Rows(0).Item("HBA1C2")
            End If
            ' SBP and DBP bounds are built the same way; both optional upper bounds depend on S3
            ' being non-empty.
            SBPDBP1 = "SBP " & ds.Tables(0).Rows(0).Item("S1") & ds.Tables(0).Rows(0).Item("SBP1")
            SBPDBP0 = "DBP " & ds.Tables(0).Rows(0).Item("S2") & ds.Tables(0).Rows(0).Item("DBP1")
            SBPwhere = ""
            If ds.Tables(0).Rows(0).Item("S3") <> "" Then
                SBPwhere = " AND SBP " & ds.Tables(0).Rows(0).Item("S3") & ds.Tables(0).Rows(0).Item("SBP2")
            End If
            SBPDBP = ""
            If ds.Tables(0).Rows(0).Item("S3") <> "" Then
                SBPDBP = " AND DBP " & ds.Tables(0).Rows(0).Item("S4") & ds.Tables(0).Rows(0).Item("DBP2")
            End If

            'CHRONIC
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '6'", "(" & HBA1C0 & HBA1Cwhere & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(HA1C,'') <> '' AND PID = '" & pPID & "'  ")
            ' The HA1C and FBS updates skip visits whose value is empty, so a visit without a lab
            ' result can only be reclassified here through blood pressure.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '6'", "(" & FBS0 & FBSwhere & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(FBS,'') <> '' AND PID = '" & pPID & "'")
            ' A visit qualifies on blood pressure if either the SBP range or the DBP range
            ' matches, and no emptiness check is made on SBP or DBP.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '6'", "((" & SBPDBP1 & SBPwhere & ") OR (" & SBPDBP0 & SBPDBP & ")) AND IFNULL(SCREEN_TYPE,'')= '3' AND PID = '" & pPID & "'")

        End If

        ' Type 5 uses the same construction as type 6, with DBPwhere holding the DBP upper bound;
        ' visits already moved to 6 are no longer '3' and stay as they are.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
        If ds.Tables(0).Rows.Count > 0 Then
            HBA1C = "HA1C " & ds.Tables(0).Rows(0).Item("S7") & ds.Tables(0).Rows(0).Item("HBA1C1")
            HBA1Cwhere = ""
            If ds.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1Cwhere = " AND HA1C " & ds.Tables(0).Rows(0).Item("S8") & ds.Tables(0).Rows(0).Item("HBA1C2")
            End If
            FBS = "FBS " & ds.Tables(0).Rows(0).Item("S5") & ds.Tables(0).Rows(0).Item("FBS1")
            FBSwhere = ""
            If ds.Tables(0).Rows(0).Item("S6") <> "" Then
                FBSwhere = " AND FBS  " & ds.Tables(0).Rows(0).Item("S6") & ds.Tables(0).Rows(0).Item("FBS2")
            End If
            If ds.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1Cwhere = " AND HA1C " & ds.Tables(0).Rows(0).Item("S8") & ds.Tables(0).Rows(0).Item("HBA1C2")
            End If
            SBPDBP1 = "SBP " & ds.Tables(0).Rows(0).Item("S1") & ds.Tables(0).Rows(0).Item("SBP1")
            SBPDBP = "DBP " & ds.Tables(0).Rows(0).Item("S2") & ds.Tables(0).Rows(0).Item("DBP1")

            SBPwhere = ""
            If ds.Tables(0).Rows(0).Item("S3") <> "" Then
                SBPwhere = " AND SBP " & ds.Tables(0).Rows(0).Item("S3") & ds.Tables(0).Rows(0).Item("SBP2")
            End If
            DBPwhere = ""
            If ds.Tables(0).Rows(0).Item("S3") <> "" Then
                DBPwhere = " AND DBP " & ds.Tables(0).Rows(0).Item("S4") & ds.Tables(0).Rows(0).Item("DBP2")
            End If

            'CHRONIC
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '5'", "(" & HBA1C & HBA1Cwhere & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(HA1C,'') <> ''  AND PID = '" & pPID & "'  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '5'", "(" & FBS & FBSwhere & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(FBS,'') <> '' AND PID = '" & pPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '5'", "((" & SBPDBP1 & SBPwhere & ") OR (" & SBPDBP & DBPwhere & ")) AND IFNULL(SCREEN_TYPE,'')= '3' AND PID = '" & pPID & "'")

        End If

        ' Type 4 runs last, so it only catches visits that matched none of 7, 6 or 5.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
        If ds.Tables(0).Rows.Count > 0 Then
            HBA1C0 = "HA1C " & ds.Tables(0).Rows(0).Item("S7") & ds.Tables(0).Rows(0).Item("HBA1C1")
            HBA1Cwhere = ""
            If ds.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1Cwhere = " AND HA1C " & ds.Tables(0).Rows(0).Item("S8") & ds.Tables(0).Rows(0).Item("HBA1C2")
            End If
            FBS0 = "FBS " & ds.Tables(0).Rows(0).Item("S5") & ds.Tables(0).Rows(0).Item("FBS1")
            FBSwhere = ""
            If ds.Tables(0).Rows(0).Item("S6") <> "" Then
                FBSwhere = " AND FBS  " & ds.Tables(0).Rows(0).Item("S6") & ds.Tables(0).Rows(0).Item("FBS2")
            End If
            If ds.Tables(0).Rows(0).Item("S8") <> "" Then
                HBA1Cwhere = " AND HA1C " & ds.Tables(0).Rows(0).Item("S8") & ds.Tables(0).Rows(0).Item("HBA1C2")
            End If
            SBPDBP1 = "SBP " & ds.Tables(0).Rows(0).Item("S1") & ds.Tables(0).Rows(0).Item("SBP1")
            SBPDBP0 = "DBP " & ds.Tables(0).Rows(0).Item("S2") & ds.Tables(0).Rows(0).Item("DBP1")
            SBPwhere = ""
            If ds.Tables(0).Rows(0).Item("S3") <> "" Then
                SBPwhere = " AND SBP " & ds.Tables(0).Rows(0).Item("S3") & ds.Tables(0).Rows(0).Item("SBP2")
            End If
            SBPDBP = ""
            If ds.Tables(0).Rows(0).Item("S3") <> "" Then
                SBPDBP = " AND DBP " & ds.Tables(0).Rows(0).Item("S4") & ds.Tables(0).Rows(0).Item("DBP2")
            End If


            'chronic
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '4'", "(" & HBA1C0 & HBA1Cwhere & ") AND IFNULL(SCREEN_TYPE,'') = '3'  AND IFNULL(HA1C,'') <> ''  AND PID = '" & pPID & "'  ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '4'", "(" & FBS0 & FBSwhere & ") AND IFNULL(SCREEN_TYPE,'') = '3' AND IFNULL(FBS,'') <> '' AND PID = '" & pPID & "'")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_chronicfu", _
                                             "SCREEN_TYPE = '4'", "((" & SBPDBP1 & SBPwhere & ") OR (" & SBPDBP0 & SBPDBP & ")) AND IFNULL(SCREEN_TYPE,'')= '3' AND PID = '" & pPID & "'")


        End If


        ' Showdata is called only after every update has been issued.
        Showdata()
    End Sub

    ''' <summary>
    ''' The label mirrors the committed combo value; code "1B52" clears the smoking-type label and
    ''' disables its combo, while any other code re-enables the combo but does not restore the
    ''' cleared label.
    ''' </summary>
    Private Sub cboSMOKE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSMOKE.SelectionChangeCommitted
        lblSMOKE.Text = cboSMOKE.SelectedValue
        If lblSMOKE.Text = "1B52" Then
            lblSMOKE2.Text = ""
            cboSmoke2.Enabled = False
        Else
            cboSmoke2.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Shows the visit list and hides the chart.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ListView1.Visible = True
        Chart1.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the chart and hides the visit list.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ListView1.Visible = False
        Chart1.Visible = True
    End Sub

    ''' <summary>
    ''' Code "1B600" clears the second alcohol label and disables its combo; any other code
    ''' re-enables it.
    ''' </summary>
    Private Sub cboAlcohol_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlcohol.SelectionChangeCommitted
        lblAlcohol.Text = cboAlcohol.SelectedValue
        If lblAlcohol.Text = "1B600" Then
            lblAlcohol2.Text = ""
            cboAlcohol2.Enabled = False
        Else
            cboAlcohol2.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Keeps lblAlcohol2 in step with the committed selection, the same way ListViewAction fills it
    ''' from the database.
    ''' </summary>
    Private Sub cboAlcohol2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlcohol2.SelectionChangeCommitted
        lblAlcohol2.Text = cboAlcohol2.SelectedValue
    End Sub


End Class
