' Fills the service form for the visit keyed by sSEQ and the patient ID in txtPID, reading every
' table through ClsBusiness.Lc_Business.SELECT_TABLE with WHERE clauses built by concatenation,
' each value escaped by SqlLiteral. ShowData first unlocks the action buttons. When an m_service
' row exists it loads header fields, vital signs, refer data, money totals and age from that row.
' It then loads the diagnosis, procedure, drug, lab, other-service and accident rows into their
' list views and class-level variables. Results also go to class-level fields such as tmpUpdate,
' sDATE_SERV, the s refer fields, tmpAge and the ac accident fields, besides the controls. Rows
' whose STATUS_AF is '8' are excluded from every visit query except the m_ofc_vercode lookup.
Imports System.Data
Imports System.Data.OleDb
Imports ConnectDB.Class_ConnectDb
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs sSEQ, txtPID.Text and tmpDOB set before it runs. Later steps overwrite earlier ones:
    ''' txtVerCODE is cleared, then set from SELECT_VERCODE, then replaced by an m_ofc_vercode row
    ''' if one exists. Likewise, a non-empty REFERINHOSP re-checks the refer box even after TYPEIN
    ''' unchecked it.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet
        Dim dsCHECK_TB, dsPress_ As DataSet
        '-------------------เคสที่บันทึกแล้ว--------------------
        dsPress_ = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8' ")

        ' These buttons and the lists are reset on every call, whether or not a saved m_service
        ' row is found, so a new visit still gets a usable form.
        cmdSave.Enabled = True
        cmdAppoint.Enabled = True
        cmdNewService.Enabled = True
        cmdFP.Enabled = True
        cmdEPI.Enabled = True
        cmdPostnatal.Enabled = True
        cmdPrintMoney.Enabled = True
        cmdMedCer.Enabled = True
        cmdAnc.Enabled = True
        cmdRehab.Enabled = True
        ListView13.Items.Clear()
        ' The patient ID is locked once data is loaded, because every query below filters on
        ' txtPID.Text.
        txtPID.Enabled = False
        cmdObserv.Enabled = True

        txtVerCODE.Text = ""

        ' Only the first returned row is read. The date and time fields are locked and tmpUpdate
        ' is set to True only in this branch; nothing here resets tmpUpdate when no row is found.
        If dsPress_.Tables(0).Rows.Count > 0 Then

            txtDATE_SERV.Enabled = False
            cmdDATE_SERV.Enabled = False
            txtTIME_SERV.Enabled = False
            tmpUpdate = True
            chkDelete.Enabled = True
            txtCHIEFCOMP.Enabled = True
            sPID = pPID
            Me.BackColor = Color.Linen

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("CHIEFCOMP")) Then
                txtCHIEFCOMP.Text = dsPress_.Tables(0).Rows(0)("CHIEFCOMP").ToString
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("DATE_SERV")) Then
                ' The stored date is taken as yyyyMMdd text. Its first four characters are raised
                ' by 543, and the remaining four (MMdd) are appended before parsing with the
                ' current culture. Example: "20240115" becomes "25670115", which is then parsed
                ' and shown as dd/MM/yyyy, so the result depends on the current culture's
                ' calendar. The unchanged text is kept in sDATE_SERV.
                txtDATE_SERV.Text = Date.ParseExact((CDbl(dsPress_.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & dsPress_.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                sDATE_SERV = dsPress_.Tables(0).Rows(0)("DATE_SERV").ToString
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("TIME_SERV")) Then
                txtTIME_SERV.Text = dsPress_.Tables(0).Rows(0)("TIME_SERV").ToString
            End If

            '-----สถานที่รักษา-----
            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("SERVPLACE")) Then
                ' Both options are cleared first so that only one stays checked. "1", and any
                ' value other than "2", selects option 1.
                optServPlace1.Checked = False
                optServPlace2.Checked = False

                If dsPress_.Tables(0).Rows(0)("SERVPLACE").ToString = "1" Then
                    optServPlace1.Checked = True
                ElseIf dsPress_.Tables(0).Rows(0)("SERVPLACE").ToString = "2" Then
                    optServPlace2.Checked = True
                Else
                    optServPlace1.Checked = True
                End If
            End If

            '------ประเภทผู้ป่วย------
            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("TYPEIN")) Then
                txtTYPEIN.Text = dsPress_.Tables(0).Rows(0)("TYPEIN").ToString
                cboTYPEIN.SelectedValue = txtTYPEIN.Text
                ' A TYPEIN of "3" turns the refer-in box on and shows its edit link. Any other
                ' value turns both off.
                If dsPress_.Tables(0).Rows(0)("TYPEIN") = "3" Then
                    chkREFERIN.Checked = True
                    editRefer.Visible = True
                Else
                    chkREFERIN.Checked = False
                    editRefer.Visible = False
                End If
            Else
                ' A null TYPEIN leaves the text empty and tints it pink, so the missing value
                ' stands out.
                txtTYPEIN.Text = ""
                txtTYPEIN.BackColor = Color.LightPink
            End If

            '-------Refer Hospital-----------
            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("REFERINHOSP")) Then

                ' A non-empty REFERINHOSP always checks the refer box. It also copies the
                ' hospital, cause and refer number into the class-level s fields, with null cause
                ' or number becoming "". An empty value clears only sREFERINHOSP.
                If dsPress_.Tables(0).Rows(0)("REFERINHOSP") <> "" Then
                    chkREFERIN.Checked = True
                    editRefer.Visible = True

                    sREFERINHOSP = dsPress_.Tables(0).Rows(0)("REFERINHOSP")

                    If Not IsDBNull(dsPress_.Tables(0).Rows(0)("CAUSEIN")) Then
                        sCAUSEIN = dsPress_.Tables(0).Rows(0)("CAUSEIN")
                    Else
                        sCAUSEIN = ""
                    End If

                    If Not IsDBNull(dsPress_.Tables(0).Rows(0)("REFERNO")) Then
                        sREFERNO = dsPress_.Tables(0).Rows(0)("REFERNO")
                    Else
                        sREFERNO = ""
                    End If
                    chkREFERIN.BackColor = Color.Orange
                Else
                    sREFERINHOSP = ""
                End If
            End If

            ' Each vital sign below follows the same rule: a null or empty column shows "0" ("0.0"
            ' for temperature). The boxes therefore always hold numeric text for BMI() and later
            ' saving.
            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("BTEMP")) Then
                If dsPress_.Tables(0).Rows(0)("BTEMP") <> "" Then
                    txtBTEMP.Text = dsPress_.Tables(0).Rows(0)("BTEMP").ToString
                Else
                    txtBTEMP.Text = "0.0"
                End If
            Else
                txtBTEMP.Text = "0.0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("SBP")) Then
                If dsPress_.Tables(0).Rows(0)("SBP") <> "" Then
                    txtSBP.Text = dsPress_.Tables(0).Rows(0)("SBP").ToString
                Else
                    txtSBP.Text = "0"
                End If
            Else
                txtSBP.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("DBP")) Then
                If dsPress_.Tables(0).Rows(0)("DBP") <> "" Then
                    txtDBP.Text = dsPress_.Tables(0).Rows(0)("DBP").ToString
                Else
                    txtDBP.Text = "0"
                End If
            Else
                txtDBP.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("SBP2")) Then
                If dsPress_.Tables(0).Rows(0)("SBP2") <> "" Then
                    txtSBP2.Text = dsPress_.Tables(0).Rows(0)("SBP2").ToString
                Else
                    txtSBP2.Text = "0"
                End If
            Else
                txtSBP2.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("DBP2")) Then
                If dsPress_.Tables(0).Rows(0)("DBP2") <> "" Then
                    txtDBP2.Text = dsPress_.Tables(0).Rows(0)("DBP2").ToString
                Else
                    txtDBP2.Text = "0"
                End If
            Else
                txtDBP2.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("PR")) Then
                If dsPress_.Tables(0).Rows(0)("PR") <> "" Then
                    txtPR.Text = dsPress_.Tables(0).Rows(0)("PR").ToString
                Else
                    txtPR.Text = "0"
                End If
            Else
                txtPR.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("RR")) Then
                If dsPress_.Tables(0).Rows(0)("RR") <> "" Then
                    txtRR.Text = dsPress_.Tables(0).Rows(0)("RR").ToString
                Else
                    txtRR.Text = "0"
                End If
            Else
                txtRR.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("WEIGHT")) Then
                If dsPress_.Tables(0).Rows(0)("WEIGHT") <> "" Then
                    txtWEIGHT.Text = dsPress_.Tables(0).Rows(0)("WEIGHT").ToString
                Else
                    txtWEIGHT.Text = "0"
                End If
            Else
                txtWEIGHT.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("HEIGHT")) Then
                If dsPress_.Tables(0).Rows(0)("HEIGHT") <> "" Then
                    txtHEIGHT.Text = dsPress_.Tables(0).Rows(0)("HEIGHT").ToString
                Else
                    txtHEIGHT.Text = "0"
                End If
            Else
                txtHEIGHT.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("WAIST_CM")) Then
                If dsPress_.Tables(0).Rows(0)("WAIST_CM") <> "" Then
                    txtWAIST_CM.Text = dsPress_.Tables(0).Rows(0)("WAIST_CM").ToString
                Else
                    txtWAIST_CM.Text = "0"
                End If
            Else
                txtWAIST_CM.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("HEADCIRCUM")) Then
                If dsPress_.Tables(0).Rows(0)("HEADCIRCUM") <> "" Then
                    txtHEADCIRCUM.Text = dsPress_.Tables(0).Rows(0)("HEADCIRCUM").ToString
                Else
                    txtHEADCIRCUM.Text = "0"
                End If
            Else
                txtHEADCIRCUM.Text = "0"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("TYPEOUT")) Then
                txtTYPEOUT.Text = dsPress_.Tables(0).Rows(0)("TYPEOUT").ToString
                cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
            Else
                txtTYPEOUT.Text = ""
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("REFEROUTHOSP")) Then
                If dsPress_.Tables(0).Rows(0)("REFEROUTHOSP") <> "" Then

                    ' The refer-out panel is shown only for a non-empty hospital code. Its label
                    ' is filled by a hospital-name lookup on that code, and a null or empty code
                    ' hides the panel and blanks both fields.
                    PanelReferOut.Visible = True
                    txtREFEROUTHOSP.Text = dsPress_.Tables(0).Rows(0)("REFEROUTHOSP").ToString
                    lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)

                    If Not IsDBNull(dsPress_.Tables(0).Rows(0)("CAUSEOUT")) Then
                        txtCAUSEOUT.Text = dsPress_.Tables(0).Rows(0)("CAUSEOUT")
                        cboCAUSEOUT.SelectedValue = txtCAUSEOUT.Text
                    End If

                Else
                    PanelReferOut.Visible = False
                    txtREFEROUTHOSP.Text = ""
                    lblREFEROUTHOSP.Text = ""
                End If
            Else
                PanelReferOut.Visible = False
                txtREFEROUTHOSP.Text = ""
                lblREFEROUTHOSP.Text = ""
            End If

            ' Missing money columns default to "0.00", so the CDbl calls on the claim line below
            ' get numeric text.
            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("PRICE")) Then
                lblSumPriceAll.Text = dsPress_.Tables(0).Rows(0)("PRICE").ToString
            Else
                lblSumPriceAll.Text = "0.00"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("PAYPRICE")) Then
                lblSumPayAll.Text = dsPress_.Tables(0).Rows(0)("PAYPRICE").ToString
            Else
                lblSumPayAll.Text = "0.00"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("ACTUALPAY")) Then
                txtACTUALPAY.Text = dsPress_.Tables(0).Rows(0)("ACTUALPAY").ToString
            Else
                txtACTUALPAY.Text = "0.00"
            End If

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("COST")) Then
                tmpCOSTALL = dsPress_.Tables(0).Rows(0)("COST").ToString
            Else
                tmpCOSTALL = "0.00"
            End If

            ' The claim is the total price minus the actual payment, for example PRICE 500.00 and
            ' ACTUALPAY 120.00 give "380.00". The result is formatted with thousands separators,
            ' so 1500 shows as "1,500.00".
            lblClaim.Text = (CDbl(lblSumPriceAll.Text) - CDbl(txtACTUALPAY.Text)).ToString("#,##0.00")

            If Not IsDBNull(dsPress_.Tables(0).Rows(0)("INSTYPE")) Then
                txtINSTYPE_NEW.Text = dsPress_.Tables(0).Rows(0)("INSTYPE")
                cboINSTYPE_NEW.SelectedValue = txtINSTYPE_NEW.Text
            End If

            txtVerCODE.Text = ClsBusiness.Lc_Business.SELECT_VERCODE(sSEQ)

            ' SumChargeItem is called here and again at the end of ShowData, after the lists have
            ' been reloaded.
            SumChargeItem()

            '------------Age----------
            If CheckDate(Date.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                Dim start_date As Date = Date.ParseExact(tmpDOB, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' The service date is read back from the text box through CDate, so it must parse
                ' under the current culture as the dd/MM/yyyy text written above.
                Dim EndDate As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                Dim end_date As Date = Date.ParseExact(EndDate, "yyyyMMdd", CultureInfo.CurrentCulture)

                Dim year_diff As Integer = 0
                Dim month_diff As Integer = 0
                Dim day_diff As Integer = 0
                Dim num As String = Nothing

                ' The age is built from the day span between the two dates, not from calendar
                ' fields.
                If start_date < end_date Then
                    Dim time_diff As System.TimeSpan = end_date - start_date
                    ' The span's ticks are turned into a date counted from 1 January of year 1,
                    ' and 1 is taken off each part. Example: a 400-day span gives 5 February of
                    ' year 2, so the result is 1 year, 1 month, 4 days. Years, months and days are
                    ' also stored in tmpAge, tmpAgeM and tmpAgeD.
                    Dim timeAsDate = New Date(time_diff.Ticks)
                    year_diff = timeAsDate.Year - 1
                    month_diff = timeAsDate.Month - 1
                    day_diff = timeAsDate.Day - 1

                    txtAGE.Text = year_diff.ToString & " ปี " & month_diff.ToString & " เดือน " & day_diff.ToString & " วัน "
                    tmpAge = year_diff.ToString
                    tmpAgeM = month_diff.ToString
                    tmpAgeD = day_diff.ToString
                Else
                    ' A birth date on or after the service date gets the same invalid-birth-date
                    ' text as a failed CheckDate.
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
        End If
        ' BMI runs for both new and saved visits, using whatever is in the weight and height boxes
        ' at that point.
        BMI()


        ' If a row exists in m_ofc_vercode for this sequence, its VERCODE replaces the value set
        ' from SELECT_VERCODE above.
        dsCHECK_TB = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_ofc_vercode ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' ")

        If dsCHECK_TB.Tables(0).Rows.Count > 0 Then
            txtVerCODE.Text = dsCHECK_TB.Tables(0).Rows(0)("VERCODE")
        End If


        '---------------- m_diagnosis_opd-------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_diagnosis_opd ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND DIAGTYPE = '1' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPDx.Text = ds.Tables(0).Rows(0)("DIAGCODE").ToString
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
            ToolTip1.SetToolTip(Me.txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI2))
            ToolTip1.SetToolTip(Me.txtPDx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))

            If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER").ToString
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                txtPROVIDER.Text = ""
                ' A null provider resets the combo to its first entry, so an earlier patient's
                ' choice does not carry over.
                cboPROVIDER.SelectedIndex = 0
            End If

        End If

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_diagnosis_opd ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND DIAGTYPE <> '1' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataView2(ds)
        Else
            ListView2.Items.Clear()
        End If

        '---------------- m_procedure_opd-------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_procedure_opd ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataView3(ds)
        Else
            ' cmdDental2 is disabled when there are no procedure rows. It is not enabled in this
            ' method when rows exist.
            cmdDental2.Enabled = False
            ListView3.Items.Clear()
        End If

        '---------------- m_drug_opd-------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Existing drug rows load ListView4, enable drug printing, set tmpDRUG_UPDAE to True
            ' and disable drug deletion.
            DisplayDataView4(ds)
            cmdPrintDrug.Enabled = True
            tmpDRUG_UPDAE = True
            cmdDrugDel.Enabled = False
        Else
            ListView4.Items.Clear()
        End If

        ' When chkAll is set, every loaded drug item is checked. This runs after the list is
        ' filled, so it also covers rows just added.
        If chkAll.Checked = True Then
            For i As Integer = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = True
            Next
        End If
        '---------------- m_lab-------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','2') ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataView9(ds)
            cmdLableLab.Enabled = True

        Else
            ListView9.Items.Clear()
            cmdLableLab.Enabled = False
        End If

        '---------------- m_service_other-------------------
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service_other ", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8'")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataView10(ds)
        Else
            ListView10.Items.Clear()
        End If

        ' ServiceRemark runs after the list views are filled and before the accident and charge
        ' steps.
        ServiceRemark()

        '------------------ เช็คอุบัติเหตุ ---------------------
        dsCHECK_TB = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE SEQ = '" & SqlLiteral(sSEQ) & "' AND PID = '" & SqlLiteral(txtPID.Text) & "' AND STATUS_AF <> '8'")

        If dsCHECK_TB.Tables(0).Rows.Count > 0 Then

            ' The first accident row is copied into the class-level ac fields with no null checks.
            ' A row therefore also marks the accident box as checked, shows its edit link and
            ' colours it orange.
            acDATETIME_AE = dsCHECK_TB.Tables(0).Rows(0)("DATETIME_AE")
            acAETYPE = dsCHECK_TB.Tables(0).Rows(0)("AETYPE")
            acAEPLACE = dsCHECK_TB.Tables(0).Rows(0)("AEPLACE")
            acTYPEIN_AE = dsCHECK_TB.Tables(0).Rows(0)("TYPEIN_AE")
            acTRAFFIC = dsCHECK_TB.Tables(0).Rows(0)("TRAFFIC")
            acVEHICLE = dsCHECK_TB.Tables(0).Rows(0)("VEHICLE")
            acALCOHOL = dsCHECK_TB.Tables(0).Rows(0)("ALCOHOL")
            acNACROTIC_DRUG = dsCHECK_TB.Tables(0).Rows(0)("NACROTIC_DRUG")
            acBELT = dsCHECK_TB.Tables(0).Rows(0)("BELT")
            acHELMET = dsCHECK_TB.Tables(0).Rows(0)("HELMET")
            acAIRWAY = dsCHECK_TB.Tables(0).Rows(0)("AIRWAY")
            acSTOPBLEED = dsCHECK_TB.Tables(0).Rows(0)("STOPBLEED")
            acSPLINT = dsCHECK_TB.Tables(0).Rows(0)("SPLINT")
            acFLUID = dsCHECK_TB.Tables(0).Rows(0)("FLUID")
            acURGENCY = dsCHECK_TB.Tables(0).Rows(0)("URGENCY")
            acCOMA_EYE = dsCHECK_TB.Tables(0).Rows(0)("COMA_EYE")
            acCOMA_SPEAK = dsCHECK_TB.Tables(0).Rows(0)("COMA_SPEAK")
            acCOMA_MOVEMENT = dsCHECK_TB.Tables(0).Rows(0)("COMA_MOVEMENT")

            chkACCIDENT.Checked = True
            editAccident.Visible = True
            chkACCIDENT.BackColor = Color.Orange
        Else
            chkACCIDENT.Checked = False
            editAccident.Visible = False
            ' Without an accident row the box goes back to the default control colour, undoing the
            ' orange from an earlier load.
            chkACCIDENT.BackColor = SystemColors.Control
        End If

        CheckPingPong()


        ' The charge total is recalculated last, after drugs, labs and other services have been
        ' reloaded.
        SumChargeItem()


    End Sub

    ''' <summary>
    ''' Escapes a value with MySqlHelper.EscapeString so that it can sit inside the single-quoted
    ''' literals used in the WHERE clauses. A Nothing value becomes an empty literal, so a missing
    ''' sSEQ matches the empty key rather than throwing.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function


End Class
