' Lists a patient's past services in a ListView and loads a chosen queued visit into the service
' entry form. cmdServiceQueue_Click opens a queue search dialog, which sets qSEQ. If a queue row
' is found, the handler resolves the person, then calls SearchData and cmdService_Click. Only
' after that does it copy the queue's vital signs, clinic, referral, accident and lab data into
' the controls, so these values replace whatever the earlier calls set. Without a selected queue
' it reloads the person from pPID. The methods share state through fields such as tmpPID, tmpCID,
' qSEQ, sSEQ and the ac and s prefixed variables.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports DPUruNet
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports System.Xml.Serialization

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds one ListView row per row of the first table. Every branch adds exactly one subitem per
    ''' field, so the column positions stay fixed whatever is null or empty.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dr As DataRow
        Dim lSpclty As String = ""
        Dim lv As ListViewItem
        Dim i As Integer

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)


                If dr("SEQ") <> "" Then
                    lv = ListView1.Items.Add(dr("SEQ"))
                Else
                    lv = ListView1.Items.Add("")
                End If


                If dr("DATE_SERV") <> "" Then
                    ' DATE_SERV is a yyyyMMdd string. Its year gets 543 added before it is parsed
                    ' in the current culture's calendar, for example "20240115" becomes
                    ' "25670115". This matches the Thai Buddhist year count.
                    Dim d As Date = Date.ParseExact(CStr(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    lv.SubItems.Add(d.ToString("d MMM yyyy"))
                Else
                    lv.SubItems.Add("")
                End If
                If dr("TIME_SERV") <> "" Then
                    ' TIME_SERV must be a six-digit HHmmss value. A bad value puts an error text
                    ' in that cell only, so the rest of the list still loads.
                    Try : Dim t As Date = Date.ParseExact(CStr(dr("TIME_SERV")), "HHmmss", CultureInfo.CurrentCulture) : lv.SubItems.Add(t.ToString("HH:mm"))
                    Catch ex As Exception : lv.SubItems.Add("มีข้อผิดพลาด")
                    End Try
                Else : lv.SubItems.Add("")
                End If
                If Not (IsDBNull(dr("CHIEFCOMP"))) Then lv.SubItems.Add(dr("CHIEFCOMP")) Else lv.SubItems.Add("")
                If Not (IsDBNull(dr("PDX"))) Then
                    ' When vICD10TH is "1" the diagnosis shows the Thai description, otherwise the
                    ' English one.
                    If vICD10TH = "1" Then
                        lv.SubItems.Add(dr("PDX") & " " & dr("DESC_THAI"))
                    Else
                        lv.SubItems.Add(dr("PDX") & " " & dr("DESC_ENG"))
                    End If
                Else : lv.SubItems.Add("")
                End If
                If Not (IsDBNull(dr("BTEMP"))) Then lv.SubItems.Add(dr("BTEMP")) Else lv.SubItems.Add("")
                ' Both pressures must be present, shown like "120/80". If either is null the cell
                ' stays blank.
                If Not (IsDBNull(dr("SBP"))) And Not (IsDBNull(dr("DBP"))) Then lv.SubItems.Add(dr("SBP") & "/" & dr("DBP")) Else lv.SubItems.Add("")
                If Not (IsDBNull(dr("WEIGHT"))) Then lv.SubItems.Add(dr("WEIGHT")) Else lv.SubItems.Add("")
                If Not (IsDBNull(dr("HEIGHT"))) Then lv.SubItems.Add(dr("HEIGHT")) Else lv.SubItems.Add("")

                ' Only the first row returned feeds the height box and tmpHEIGHT, and only when
                ' tmpAge is at least 20.
                If i = 0 Then
                    If tmpAge >= 20 And Not (IsDBNull(dr("HEIGHT"))) Then
                        txtHEIGHT.Text = dr("HEIGHT")
                        tmpHEIGHT = dr("HEIGHT")
                    End If
                End If

                If Not (IsDBNull(dr("WAIST_CM"))) Then lv.SubItems.Add(dr("WAIST_CM")) Else lv.SubItems.Add("")

                ' TYPEOUT codes "1" to "8" map to Thai discharge labels. Any other non-null code
                ' gets an "invalid code" label.
                If Not (IsDBNull(dr("TYPEOUT"))) Then
                    If dr("TYPEOUT") = "1" Then
                        lv.SubItems.Add("จำหน่ายกลับบ้าน")
                    ElseIf dr("TYPEOUT") = "2" Then
                        lv.SubItems.Add("เป็นผู้ป่วยใน")
                    ElseIf dr("TYPEOUT") = "3" Then
                        lv.SubItems.Add("ส่งต่อ")
                    ElseIf dr("TYPEOUT") = "4" Then
                        lv.SubItems.Add("เสียชีวิต")
                    ElseIf dr("TYPEOUT") = "5" Then
                        lv.SubItems.Add("เสียชีวิตก่อนมาถึง")
                    ElseIf dr("TYPEOUT") = "6" Then
                        lv.SubItems.Add("เสียชีวิตตอนส่งต่อ")
                    ElseIf dr("TYPEOUT") = "7" Then
                        lv.SubItems.Add("ปฏิเสธการรักษา")
                    ElseIf dr("TYPEOUT") = "8" Then
                        lv.SubItems.Add("หนีกลับ")
                    Else
                        lv.SubItems.Add("รหัสไม่ถูกต้อง")
                    End If
                Else : lv.SubItems.Add("")
                End If

                If Not (IsDBNull(dr("ROWID"))) Then lv.SubItems.Add(dr("ROWID")) Else lv.SubItems.Add("")
                ' The raw yyyyMMdd date is kept as a last column next to the formatted one.
                If dr("DATE_SERV") <> "" Then lv.SubItems.Add(dr("DATE_SERV")) Else lv.SubItems.Add("")

                ' tmpLAST_DATE_SERV is taken from whichever row the query returns first.
                If i = 0 Then tmpLAST_DATE_SERV = dr("DATE_SERV")

                If lv.Index Mod 2 = 0 Then lv.BackColor = Color.MintCream
                ' This runs after the striping, so a row with STATUS_AF "0" shows orange even on
                ' an even index.
                If dr("STATUS_AF") = "0" Then lv.BackColor = Color.Orange

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' A failure stops the loop and shows the message. Rows already added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub cmdServiceQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceQueue.Click
        ' qSEQ is cleared before the dialog, so if it is still empty afterwards the person-only
        ' branch runs.
        qSEQ = ""
        Dim f As New frmQueueSearch
        f.ShowDialog()


        Dim ds As DataSet
        If qSEQ <> "" Then
            svPI = ""
            svPI = ""
            ' The queue lookup must return exactly one row to load the visit.
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_service_queue", "WHERE SEQ = '" & qSEQ & "'")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpPID = ds.Tables(0).Rows(0)("PID")
                ' Person records with STATUS_AF '8' are excluded. Zero or several matches leave
                ' the handler before anything else is filled or marked.
                Dim dp As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & tmpPID & "'  AND STATUS_AF <> '8'")
                If dp.Tables(0).Rows.Count = 1 Then 'จำนวนข้อมูล ถ้าเท่ากับ 1 แสดงข้อมูล
                    tmpCID = dp.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                    ' This chief complaint from apAPTYPE is overwritten a few lines later by the
                    ' queue's CHIEFCOMP.
                    txtCHIEFCOMP.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(apAPTYPE)
                ElseIf dp.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                ElseIf dp.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' The service handler runs first, so the queue values assigned below take
                ' precedence over whatever it puts in the form.
                cmdService_Click(cmdService, New System.EventArgs)
                txtCHIEFCOMP.Text = ds.Tables(0).Rows(0)("CHIEFCOMP")
                txtBTEMP.Text = ds.Tables(0).Rows(0)("BTEMP")
                txtSBP.Text = ds.Tables(0).Rows(0)("SBP")
                txtDBP.Text = ds.Tables(0).Rows(0)("DBP")
                txtSBP2.Text = ds.Tables(0).Rows(0)("SBP2")
                txtDBP2.Text = ds.Tables(0).Rows(0)("DBP2")
                txtPR.Text = ds.Tables(0).Rows(0)("PR")
                txtRR.Text = ds.Tables(0).Rows(0)("RR")
                txtWEIGHT.Text = ds.Tables(0).Rows(0)("WEIGHT")
                txtHEIGHT.Text = ds.Tables(0).Rows(0)("HEIGHT")
                txtWAIST_CM.Text = ds.Tables(0).Rows(0)("WAIST_CM")
                txtHEADCIRCUM.Text = ds.Tables(0).Rows(0)("HEADCIRCUM")
                txtTYPEIN.Text = ds.Tables(0).Rows(0)("TYPEIN")
                ' Each combo is synced from its code text box so the selection matches the loaded
                ' code.
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
                ' The referral values are kept in fields. A non-empty sREFERINHOSP then checks the
                ' referral box and shows editRefer.
                sREFERINHOSP = ds.Tables(0).Rows(0)("REFERINHOSP")
                sCAUSEIN = ds.Tables(0).Rows(0)("CAUSEIN")
                sREFERNO = ds.Tables(0).Rows(0)("REFERNO")

                If Not (IsDBNull(ds.Tables(0).Rows(0)("LOCATION"))) Then
                    If ds.Tables(0).Rows(0)("LOCATION") = "1" Then
                        ' For LOCATION "1" the service time is characters 8 to 13 of D_UPDATE. For
                        ' example, "20240115093045" gives "093045", which presumes a
                        ' yyyyMMddHHmmss stamp.
                        txtTIME_SERV.Text = ds.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(8, 6)
                    End If
                End If

                ' A null or empty clinic falls back to code "00000".
                If Not (IsDBNull(ds.Tables(0).Rows(0)("CLINIC"))) Then
                    If ds.Tables(0).Rows(0)("CLINIC") = "" Then
                        txtCLINIC.Text = "00000"
                        cboCILNIC.SelectedValue = txtCLINIC.Text
                    Else
                        txtCLINIC.Text = ds.Tables(0).Rows(0)("CLINIC")
                        cboCILNIC.SelectedValue = txtCLINIC.Text
                    End If
                Else
                    txtCLINIC.Text = "00000"
                    cboCILNIC.SelectedValue = txtCLINIC.Text
                End If


                If sREFERINHOSP <> "" Then
                    chkREFERIN.Checked = True
                    editRefer.Visible = True
                    chkREFERIN.BackColor = Color.Orange
                Else
                    chkREFERIN.Checked = False
                    editRefer.Visible = False
                    chkREFERIN.BackColor = SystemColors.Control
                End If

                ' Accident data is keyed by QNO, which equals the queue SEQ. If a record exists,
                ' its first row fills the ac variables and the accident box is checked,
                ' highlighted and made editable. Otherwise all three are cleared.
                Dim ds_accident As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE QNO = '" & qSEQ & "'")
                If ds_accident.Tables(0).Rows.Count > 0 Then
                    acDATETIME_AE = ds_accident.Tables(0).Rows(0)("DATETIME_AE")
                    acAETYPE = ds_accident.Tables(0).Rows(0)("AETYPE")
                    acAEPLACE = ds_accident.Tables(0).Rows(0)("AEPLACE")
                    acTYPEIN_AE = ds_accident.Tables(0).Rows(0)("TYPEIN_AE")
                    acTRAFFIC = ds_accident.Tables(0).Rows(0)("TRAFFIC")
                    acVEHICLE = ds_accident.Tables(0).Rows(0)("VEHICLE")
                    acALCOHOL = ds_accident.Tables(0).Rows(0)("ALCOHOL")
                    acNACROTIC_DRUG = ds_accident.Tables(0).Rows(0)("NACROTIC_DRUG")
                    acBELT = ds_accident.Tables(0).Rows(0)("BELT")
                    acHELMET = ds_accident.Tables(0).Rows(0)("HELMET")
                    acAIRWAY = ds_accident.Tables(0).Rows(0)("AIRWAY")
                    acSTOPBLEED = ds_accident.Tables(0).Rows(0)("STOPBLEED")
                    acSPLINT = ds_accident.Tables(0).Rows(0)("SPLINT")
                    acFLUID = ds_accident.Tables(0).Rows(0)("FLUID")
                    acURGENCY = ds_accident.Tables(0).Rows(0)("URGENCY")
                    acCOMA_EYE = ds_accident.Tables(0).Rows(0)("COMA_EYE")
                    acCOMA_SPEAK = ds_accident.Tables(0).Rows(0)("COMA_SPEAK")
                    acCOMA_MOVEMENT = ds_accident.Tables(0).Rows(0)("COMA_MOVEMENT")

                    chkACCIDENT.Checked = True
                    editAccident.Visible = True
                    chkACCIDENT.BackColor = Color.Orange
                Else
                    chkACCIDENT.Checked = False
                    editAccident.Visible = False
                    chkACCIDENT.BackColor = SystemColors.Control
                End If

                ' Lab queue rows for this SEQ and person are shown in ListView9. The text in
                ' subitem 2 of every item is then summed as a number, for example 150 and 80.5
                ' give "230.50".
                Dim ds_labq As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_labfu_q ", " WHERE SEQ = '" & qSEQ & "' AND PID = '" & tmpPID & "'")
                If ds_labq.Tables(0).Rows.Count > 0 Then
                    DisplayDataView9(ds_labq)

                    Dim tSum As Double = 0
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        tSum = tSum + ListView9.Items(i).SubItems(2).Text
                    Next
                    txtSumLabPrice.Text = tSum.ToString("#,##0.00")
                Else
                    ListView9.Items.Clear()
                End If

                ' BMI and CheckPingPong run only after all measurement boxes are filled, so they
                ' see the queue values.
                BMI()
                CheckPingPong()
                ' The queue entry is marked STATUS '8' only after it has loaded, since the
                ' duplicate and missing-person paths exit earlier.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", "STATUS = '8'", " SEQ = '" & qSEQ & "' ")
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                ' Several queue rows only show an error. There is no Exit Sub here, so the handler
                ' still clears pPID and calls CheckMemmo.
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        Else
            ' With no queue chosen, the person is looked up again from pPID using the same
            ' uniqueness rule.
            Dim ds_Service As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "'  AND STATUS_AF <> '8'")
            If ds_Service.Tables(0).Rows.Count = 1 Then 'จำนวนข้อมูล ถ้าเท่ากับ 1 แสดงข้อมูล

                tmpCID = ds_Service.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds_Service.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            ElseIf ds_Service.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            ' If a current service sequence is set, ShowData loads it and the form background
            ' turns Linen.
            If sSEQ <> "" Then
                ShowData()
                Me.BackColor = Color.Linen
            End If
        End If

        ' pPID is cleared and CheckMemmo runs only on paths that reach here. The Exit Sub branches
        ' skip both.
        pPID = ""
        CheckMemmo()


        ' Focus moves to the chief complaint box for entry.
        txtCHIEFCOMP.Select()
    End Sub
End Class
