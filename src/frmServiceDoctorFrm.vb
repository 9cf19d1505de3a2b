' ShowData loads one service visit into the form: it reads the m_service row that matches sSEQ and
' the PID typed in txtPID, then fills the visit, vital-sign, referral, money and age controls from
' it. It then fills the diagnosis, procedure, drug, lab and other-service lists and the accident
' fields from their own tables, using the same SEQ and PID and skipping rows whose STATUS_AF is
' '8'. Results go into controls and into form-level fields such as tmpUpdate, sPID, sDATE_SERV,
' the refer-in values, tmpCOSTALL, the age parts and the ac* accident values, which other methods
' of the form then read. The order matters: the age calculation parses txtDATE_SERV after the
' service row has filled it, and SumChargeItem and BMI run only after the money and measurement
' boxes are set.
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Data
Imports System.Threading.Thread
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms
Imports Microsoft.Reporting
Imports ZipForge2003

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters. The keys come from txtPID.Text and the form field sSEQ, so both must be
    ''' set before this is called.
    ''' </summary>
    Private Sub ShowData()

        ' Both keys are escaped for MySQL because every query below pastes them inside quoted
        ' literals of the WHERE text.
        Dim pidSql As String = MySqlHelper.EscapeString(txtPID.Text)
        Dim seqSql As String = MySqlHelper.EscapeString(CStr(sSEQ))

        Dim ds2 As DataSet
        ' SELECT_TABLE takes the column list, the table and the WHERE clause, and its result is
        ' read through Tables(0).
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service ", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND STATUS_AF <> '8' ")
            ' These buttons are enabled whether or not a service row is found. ListView13 is
            ' cleared here and is not refilled anywhere in this method.
            cmdSave.Enabled = True
            cmdAppoint.Enabled = True
            cmdNewService.Enabled = True
            cmdPrintMoney.Enabled = True
            cmdMedCer.Enabled = True
            ListView13.Items.Clear()
            ' Only Rows(0) is read, so if several rows match, the first one returned wins.
            If ds2.Tables(0).Rows.Count > 0 Then
                ' The date and time of a visit that already exists are locked, so the record is
                ' edited rather than re-dated.
                txtDATE_SERV.Enabled = False
                cmdDATE_SERV.Enabled = False
                txtTIME_SERV.Enabled = False

                ' tmpUpdate is set only in this branch. When no row is found, it keeps whatever
                ' value it had before.
                tmpUpdate = True

                chkDelete.Enabled = True
                txtCHIEFCOMP.Enabled = True

                ' sPID is copied from pPID, not from txtPID, so the two must already agree when
                ' the method is called.
                sPID = pPID

                 
                Me.BackColor = Color.Linen

                If Not IsDBNull(ds2.Tables(0).Rows(0)("CHIEFCOMP")) Then
                    txtCHIEFCOMP.Text = ds2.Tables(0).Rows(0)("CHIEFCOMP").ToString
                End If

                If Not IsDBNull(ds2.Tables(0).Rows(0)("DATE_SERV")) Then
                      ' DATE_SERV is read as a yyyyMMdd string. Its first four characters plus 543
                      ' become the year, the last four are added back, and the result is parsed
                      ' and shown as dd/MM/yyyy. For example, "20240315" becomes 2567 & "0315" =
                      ' "25670315", which is displayed with day 15, month 03 and year 2567. A
                      ' value shorter than eight characters, or with a non-numeric year, throws
                      ' here.
                      txtDATE_SERV.Text = ( _
                     DateTime.ParseExact((CDbl(ds2.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & ds2.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")

                    ' The unconverted yyyyMMdd value is kept in sDATE_SERV for later use, separate
                    ' from the displayed text.
                    sDATE_SERV = (ds2.Tables(0).Rows(0)("DATE_SERV").ToString)

                   
                End If

                If Not IsDBNull(ds2.Tables(0).Rows(0)("TIME_SERV")) Then
                    txtTIME_SERV.Text = ds2.Tables(0).Rows(0)("TIME_SERV").ToString
                End If

                ' SERVPLACE "1" or "2" selects the matching option, and any other non-null value
                ' falls back to option 1. A null leaves both options as they were.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("SERVPLACE")) Then
                    optServPlace1.Checked = False
                    optServPlace2.Checked = False
                    If ds2.Tables(0).Rows(0)("SERVPLACE").ToString = "1" Then
                        optServPlace1.Checked = True
                    ElseIf ds2.Tables(0).Rows(0)("SERVPLACE").ToString = "2" Then
                        optServPlace2.Checked = True
                    Else
                        optServPlace1.Checked = True
                    End If
                End If

                ' A null TYPEIN empties the box and colours it pink to draw attention. A non-null
                ' value also drives the combo through SelectedValue.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("TYPEIN")) Then
                    txtTYPEIN.Text = ds2.Tables(0).Rows(0)("TYPEIN").ToString
                    cboTYPEIN.SelectedValue = txtTYPEIN.Text
                Else
                    txtTYPEIN.Text = ""
                    txtTYPEIN.BackColor = Color.LightPink
                End If

                If Not IsDBNull(ds2.Tables(0).Rows(0)("REFERINHOSP")) Then
                    ' The DataRow value is compared to "" by late binding. A non-empty referring
                    ' hospital turns on the refer-in check box and the editRefer control, and the
                    ' referral details are kept in form fields rather than in visible boxes.
                    If ds2.Tables(0).Rows(0)("REFERINHOSP") <> "" Then
                        chkREFERIN.Checked = True
                        editRefer.Visible = True

                        sREFERINHOSP = ds2.Tables(0).Rows(0)("REFERINHOSP")

                        If Not IsDBNull(ds2.Tables(0).Rows(0)("CAUSEIN")) Then
                            sCAUSEIN = ds2.Tables(0).Rows(0)("CAUSEIN")
                        End If
                        If Not IsDBNull(ds2.Tables(0).Rows(0)("CAUSEIN")) Then
                            sCAUSEIN = ds2.Tables(0).Rows(0)("CAUSEIN")
                        End If

                        If Not IsDBNull(ds2.Tables(0).Rows(0)("REFERNO")) Then
                            sREFERNO = ds2.Tables(0).Rows(0)("REFERNO")
                        End If

                        chkREFERIN.BackColor = Color.Orange
                    Else
                        ' An empty referring hospital clears all three refer-in fields, so no
                        ' referral data from an earlier visit is carried over.
                        chkREFERIN.Checked = False
                        editRefer.Visible = False
                        sREFERINHOSP = ""
                        sCAUSEIN = ""
                        sREFERNO = ""
                    End If

                End If

                ' Each measurement follows the same rule: a null or empty column shows a default
                ' instead. Temperature defaults to "0.0" and the other measurements to "0", so
                ' later numeric code always finds text it can parse.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("BTEMP")) Then
                    If ds2.Tables(0).Rows(0)("BTEMP") <> "" Then
                        txtBTEMP.Text = ds2.Tables(0).Rows(0)("BTEMP").ToString
                    Else
                        txtBTEMP.Text = "0.0"
                    End If
                Else
                    txtBTEMP.Text = "0.0"
                End If

                If Not IsDBNull(ds2.Tables(0).Rows(0)("SBP")) Then
                    If ds2.Tables(0).Rows(0)("SBP") <> "" Then
                        txtSBP.Text = ds2.Tables(0).Rows(0)("SBP").ToString
                    Else
                        txtSBP.Text = "0"
                    End If
                Else
                    txtSBP.Text = "0"
                End If
                If Not IsDBNull(ds2.Tables(0).Rows(0)("DBP")) Then
                    If ds2.Tables(0).Rows(0)("DBP") <> "" Then
                        txtDBP.Text = ds2.Tables(0).Rows(0)("DBP").ToString
                    Else
                        txtDBP.Text = "0"
                    End If
                Else
                    txtDBP.Text = "0"
                End If

                If Not IsDBNull(ds2.Tables(0).Rows(0)("DBP")) Then
                    If ds2.Tables(0).Rows(0)("DBP") <> "" Then
                        txtDBP.Text = ds2.Tables(0).Rows(0)("DBP").ToString
                    Else
                        txtDBP.Text = "0"
                    End If
                Else
                    txtDBP.Text = "0"
                End If


                ' SBP2 and DBP2 are a second blood-pressure pair, filled by the same null-or-empty
                ' rule.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("SBP2")) Then
                    If ds2.Tables(0).Rows(0)("SBP2") <> "" Then
                        txtSBP2.Text = ds2.Tables(0).Rows(0)("SBP2").ToString
                    Else
                        txtSBP2.Text = "0"
                    End If
                Else
                    txtSBP2.Text = "0"
                End If
                If Not IsDBNull(ds2.Tables(0).Rows(0)("DBP2")) Then
                    If ds2.Tables(0).Rows(0)("DBP2") <> "" Then
                        txtDBP2.Text = ds2.Tables(0).Rows(0)("DBP2").ToString
                    Else
                        txtDBP2.Text = "0"
                    End If
                Else
                    txtDBP2.Text = "0"
                End If

                If Not IsDBNull(ds2.Tables(0).Rows(0)("PR")) Then
                    If ds2.Tables(0).Rows(0)("PR") <> "" Then
                        txtPR.Text = ds2.Tables(0).Rows(0)("PR").ToString
                    Else
                        txtPR.Text = "0"
                    End If
                Else
                    txtPR.Text = "0"
                End If
                If Not IsDBNull(ds2.Tables(0).Rows(0)("RR")) Then
                    If ds2.Tables(0).Rows(0)("RR") <> "" Then
                        txtRR.Text = ds2.Tables(0).Rows(0)("RR").ToString
                    Else
                        txtRR.Text = "0"
                    End If
                Else
                    txtRR.Text = "0"
                End If

                ' Weight and height set here are what BMI reads further down.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("WEIGHT")) Then
                    If ds2.Tables(0).Rows(0)("WEIGHT") <> "" Then
                        txtWEIGHT.Text = ds2.Tables(0).Rows(0)("WEIGHT").ToString
                    Else
                        txtWEIGHT.Text = "0"
                    End If
                Else
                    txtWEIGHT.Text = "0"
                End If
                If Not IsDBNull(ds2.Tables(0).Rows(0)("HEIGHT")) Then
                    If ds2.Tables(0).Rows(0)("HEIGHT") <> "" Then
                        txtHEIGHT.Text = ds2.Tables(0).Rows(0)("HEIGHT").ToString
                    Else
                        txtHEIGHT.Text = "0"
                    End If
                Else
                    txtHEIGHT.Text = "0"
                End If
                If Not IsDBNull(ds2.Tables(0).Rows(0)("WAIST_CM")) Then
                    If ds2.Tables(0).Rows(0)("WAIST_CM") <> "" Then
                        txtWAIST_CM.Text = ds2.Tables(0).Rows(0)("WAIST_CM").ToString
                    Else
                        txtWAIST_CM.Text = "0"
                    End If
                Else
                    txtWAIST_CM.Text = "0"
                End If
                If Not IsDBNull(ds2.Tables(0).Rows(0)("HEADCIRCUM")) Then
                    If ds2.Tables(0).Rows(0)("HEADCIRCUM") <> "" Then
                        txtHEADCIRCUM.Text = ds2.Tables(0).Rows(0)("HEADCIRCUM").ToString
                    Else
                        txtHEADCIRCUM.Text = "0"
                    End If
                Else
                    txtHEADCIRCUM.Text = "0"
                End If


                ' The TYPEOUT code is written to the text box and then selects the matching combo
                ' entry. A null only clears the text and leaves the combo unchanged.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("TYPEOUT")) Then
                    txtTYPEOUT.Text = ds2.Tables(0).Rows(0)("TYPEOUT").ToString
                    cboTYPEOUT.SelectedValue = txtTYPEOUT.Text
                Else
                    txtTYPEOUT.Text = ""
                End If

                ' The refer-out panel is shown only for a non-empty REFEROUTHOSP. The hospital
                ' name shown in the label is looked up from that code. CAUSEOUT is read only
                ' inside this branch.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("REFEROUTHOSP")) Then
                    If ds2.Tables(0).Rows(0)("REFEROUTHOSP") <> "" Then
                        PanelReferOut.Visible = True
                        txtREFEROUTHOSP.Text = ds2.Tables(0).Rows(0)("REFEROUTHOSP").ToString
                        lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)

                        If Not IsDBNull(ds2.Tables(0).Rows(0)("CAUSEOUT")) Then
                            txtCAUSEOUT.Text = ds2.Tables(0).Rows(0)("CAUSEOUT")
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

                ' Missing totals are shown as "0.00" so the labels always hold a number.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("PRICE")) Then
                    lblSumPriceAll.Text = ds2.Tables(0).Rows(0)("PRICE").ToString
                Else
                    lblSumPriceAll.Text = "0.00"
                End If

                If Not IsDBNull(ds2.Tables(0).Rows(0)("PAYPRICE")) Then
                    lblSumPayAll.Text = ds2.Tables(0).Rows(0)("PAYPRICE").ToString
                Else
                    lblSumPayAll.Text = "0.00"
                End If
                If Not IsDBNull(ds2.Tables(0).Rows(0)("ACTUALPAY")) Then
                    txtACTUALPAY.Text = ds2.Tables(0).Rows(0)("ACTUALPAY").ToString
                Else
                    txtACTUALPAY.Text = "0.00"
                End If

                ' tmpCOSTALL keeps the cost as text, with "0.00" when it is null.
                If Not IsDBNull(ds2.Tables(0).Rows(0)("COST")) Then
                    tmpCOSTALL = ds2.Tables(0).Rows(0)("COST").ToString
                Else
                    tmpCOSTALL = "0.00"
                End If

                ' SumChargeItem runs after the stored totals are loaded, so anything it recomputes
                ' overwrites those labels.
                SumChargeItem()

                'คำนวณอายุ ณ วันที่รับบริการ
                If ModEnCrypt.CheckDate(DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                    Dim dDOB As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' The displayed service date is parsed back with CDate under the current
                    ' culture, so this depends on that culture reading the dd/MM/yyyy text written
                    ' above.
                    Dim strServ As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
                    Dim dServ As DateTime = DateTime.ParseExact(strServ, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim ageY As Integer = 0
                    Dim ageM As Integer = 0
                    Dim ageD As Integer = 0
                    ' The birth date must be strictly earlier than the service date. A birth date
                    ' on the same day or later shows the invalid-date message and leaves tmpAge,
                    ' tmpAgeM and tmpAgeD unchanged.
                    If DateTime.Compare(dDOB, dServ) < 0 Then
                        Dim tsAge As TimeSpan = dServ - dDOB
                        ' The age span is turned into a DateTime counted from 1 January of year 1,
                        ' and one is subtracted from its year, month and day. For example, a span
                        ' of 400 days gives 5 February of year 2, which is shown as 1 year, 1
                        ' month and 4 days. Months are therefore measured on that calendar, not
                        ' from the birth date.
                        Dim dAge As New DateTime(tsAge.Ticks)
                        ageY = dAge.Year - 1
                        ageM = dAge.Month - 1
                        ageD = dAge.Day - 1
                        txtAGE.Text = ageY.ToString & " ปี " & ageM.ToString & " เดือน " & ageD.ToString & " วัน "
                        ' The age parts are stored as strings for use by other code in the form.
                        tmpAge = ageY.ToString
                        tmpAgeM = ageM.ToString
                        tmpAgeD = ageD.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            End If
            ' BMI runs even when no service row was found, using whatever weight and height text
            ' the boxes already hold.
            BMI()
            PanelPingpong.BackColor = SystemColors.Control

            Dim ds As DataSet
        ' DIAGTYPE '1' selects the diagnosis shown in txtPDx, and only its first row is used. If
        ' there is no such row, txtPDx, the provider and the tooltips keep their previous
        ' contents.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_diagnosis_opd ", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND DIAGTYPE = '1' AND STATUS_AF <> '8'")

            'ตรวจสอบ PDX
            If ds.Tables(0).Rows.Count > 0 Then
                txtPDx.Text = ds.Tables(0).Rows(0).Item("DIAGCODE").ToString


                ' Three lookups use the same code: icdTHAI gives the text shown in the box, and
                ' icdTHAI2 gives both tooltips, one with the name and one with the detail.
                txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
                ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI2))
                ToolTip1.SetToolTip(txtPDx, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtPDx.Text, icdTHAI2))

                If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                    txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER").ToString
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                Else
                    txtPROVIDER.Text = ""
                    ' A diagnosis with no provider resets the combo to its first entry.
                    cboPROVIDER.SelectedIndex = 0
                End If

            End If

            'ตรวจสอบ SDx
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_diagnosis_opd ", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND DIAGTYPE <> '1' AND STATUS_AF <> '8'")
            ' All other diagnosis types go to ListView2. An empty result clears the list so rows
            ' from a previous visit do not remain.
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView2(ds)
            Else
                ListView2.Items.Clear()
            End If

            'ตรวจสอบ Procedure
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_procedure_opd ", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView3(ds)
            Else
                ListView3.Items.Clear()
            End If

            'ตรวจสอบ ยาสามัญ
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND STATUS_AF <> '8'")
            ' When drug rows exist, printing is enabled, tmpDRUG_UPDAE is set and drug deletion is
            ' disabled. With no rows, only the list is cleared and those settings stay as they
            ' were.
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView4(ds)
                cmdPrintDrug.Enabled = True
                tmpDRUG_UPDAE = True
                cmdDrugDel.Enabled = False
            Else
                ListView4.Items.Clear()
            End If

            ' With chkAll ticked, every drug row loaded above is checked.
            If chkAll.Checked = True Then
                For i As Integer = 0 To ListView4.Items.Count - 1
                    ListView4.Items(i).Checked = True
                Next
            End If


            'ตรวจสอบ LAB
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','2')")
            ' Only LAB_TYPE '1' and '2' rows are listed in ListView9.
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView9(ds)
            Else
                ListView9.Items.Clear()
            End If

            'ตรวจสอบ SERVICE_OTHER
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service_other ", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND STATUS_AF <> '8'")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayDataView10(ds)
            Else
                ListView10.Items.Clear()
            End If
            ' ServiceRemark runs after all the lists are filled.
            ServiceRemark()

            'Show ข้อมูลอุบัติเหตุและการบาดเจ็บ
        Dim ds3 As DataSet
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE SEQ = '" & seqSql & "' AND PID = '" & pidSql & "' AND STATUS_AF <> '8'")
            If ds3.Tables(0).Rows.Count > 0 Then
                ' Each accident column of the first row is copied into an ac* form field without a
                ' null check.
                acDATETIME_AE = ds3.Tables(0).Rows(0)("DATETIME_AE")
                acAETYPE = ds3.Tables(0).Rows(0)("AETYPE")
                acAEPLACE = ds3.Tables(0).Rows(0)("AEPLACE")
                acTYPEIN_AE = ds3.Tables(0).Rows(0)("TYPEIN_AE")
                acTRAFFIC = ds3.Tables(0).Rows(0)("TRAFFIC")
                acVEHICLE = ds3.Tables(0).Rows(0)("VEHICLE")
                acALCOHOL = ds3.Tables(0).Rows(0)("ALCOHOL")
                acNACROTIC_DRUG = ds3.Tables(0).Rows(0)("NACROTIC_DRUG")
                acBELT = ds3.Tables(0).Rows(0)("BELT")
                acHELMET = ds3.Tables(0).Rows(0)("HELMET")
                acAIRWAY = ds3.Tables(0).Rows(0)("AIRWAY")
                acSTOPBLEED = ds3.Tables(0).Rows(0)("STOPBLEED")
                acSPLINT = ds3.Tables(0).Rows(0)("SPLINT")
                acFLUID = ds3.Tables(0).Rows(0)("FLUID")
                acURGENCY = ds3.Tables(0).Rows(0)("URGENCY")
                acCOMA_EYE = ds3.Tables(0).Rows(0)("COMA_EYE")
                acCOMA_SPEAK = ds3.Tables(0).Rows(0)("COMA_SPEAK")
                acCOMA_MOVEMENT = ds3.Tables(0).Rows(0)("COMA_MOVEMENT")

                ' An existing accident record ticks the check box, shows editAccident and colours
                ' the box orange, the same way the refer-in check box is marked. With no record,
                ' the box is reset to the system control colour.
                chkACCIDENT.Checked = True
                editAccident.Visible = True

                chkACCIDENT.BackColor = Color.Orange
            Else
                chkACCIDENT.Checked = False
                editAccident.Visible = False
                chkACCIDENT.BackColor = SystemColors.Control
            End If
        End Sub


End Class
