' Loads the antenatal service form for one person. It fills the provider list, reads that person's
' latest prenatal record to set the pregnancy number and prefill the lab fields, then checks those
' fields. The load handler calls ShowData, which calls CheckLABOR; CheckLABOR leaves its verdict
' in tmpChkLabor, and the handler reads it afterwards to decide where focus goes. State is shared
' through form-level values such as pPID, sSEQ, sDATE_SERV, tmpGravida, tmpROWID and tmpUpdate.
' Dates are stored as Gregorian yyyyMMdd text and shown as dd/MM/yyyy with the year raised by 543;
' CheckLABOR subtracts 543 again before comparing.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Imports MySql.Data.MySqlClient
Imports System.Globalization
Partial Public Class frmAncService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the starting control state, binds providers and picks the current one, fixes the button
    ''' state from sSEQ, then loads the prenatal data and the visit list. ShowData must run before
    ''' the focus choice because it sets tmpChkLabor.
    ''' </summary>
    Private Sub frmAncService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim rsP As DataSet

        ' These button settings are only a default; the sSEQ branch below sets all three again.
        Me.PanelError.Visible = False
        cmdSave.Enabled = False
        cmdAdd.Enabled = True
        cmdDel.Enabled = False

        ' Both HCT date inputs stay locked unless ShowData finds a prenatal record for the person
        ' and turns them on.
        txtDATE_HCT.Enabled = False
        DateTimePicker3.Enabled = False
        txtDATE_HCT2.Enabled = False
        DateTimePicker5.Enabled = False
        With Me.ListView1
            ' DATE_SERV and ROW_ID have zero width, so they hold key values in each row without
            ' showing them.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
            .Columns.Add("ANC ช่วง", 80, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("ROW_ID", 0, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.GridLines = True

        ' Only providers with STATUS '1' are listed, ordered by first name. IFNULL keeps a missing
        ' prefix from turning the whole CONCAT label into NULL.
        rsP = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If rsP.Tables(0).Rows.Count > 0 Then
            With Me.cboPROVIDER
                .DataSource = rsP.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Selecting the first row is only a fallback; the SelectedValue assignments below
                ' replace it when the value exists in the list.
                .SelectedIndex = 0
            End With
        End If

        ' A provider passed in through sPROVIDER takes priority over vPROVIDER_ID. The text box
        ' and the combo are set to the same code.
        If sPROVIDER <> "" Then
            txtPROVIDER.Text = sPROVIDER
            Me.cboPROVIDER.SelectedValue = sPROVIDER
        Else
            txtPROVIDER.Text = vPROVIDER_ID
            Me.cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If

        ' An empty sSEQ means no visit is open yet, so Add, Delete and Save are all disabled.
        ' Otherwise only Add is allowed. The service date is filled the same way in both cases.
        If sSEQ = "" Then '---กรณีเปิดฟอร์มใหม่
            cmdAdd.Enabled = False
            cmdDel.Enabled = False
            cmdSave.Enabled = False
            txtDATE_SERV.Text = sDATE_SERV
        Else
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            cmdSave.Enabled = False
            txtDATE_SERV.Text = sDATE_SERV

        End If


        Call ShowData()

        ' tmpChkLabor is only reset when ShowData reaches CheckLABOR. If the person has no
        ' prenatal record, the value left over from earlier decides focus.
        If tmpChkLabor = False Then
            Me.txtGRAVIDA.Select()
        Else
            Me.txtANCRESULT.Select()
        End If

        ' The visit list is filled last, after the prenatal fields are settled.
        Call ShowDataANC()

    End Sub

    ''' <summary>
    ''' Finds the person's highest pregnancy number and decides whether it is still open. If a labor
    ''' row exists for that pregnancy, the next number is proposed and the lab group is locked.
    ''' Otherwise the open prenatal row is loaded into the fields. Rows with STATUS_AF '8' are
    ''' ignored throughout.
    ''' </summary>
    Private Sub ShowData()

        Dim rs8, rs9, rs As DataSet

        ' pPID is placed inside a quoted literal, so backslashes are doubled first and single
        ' quotes doubled after, keeping the value inside the quotes under MySQL escaping.
        rs = ClsBusiness.Lc_Business.SELECT_TABLE("" _
                                & " MAX(IFNULL(GRAVIDA,0)) AS m_GRAVDA,CID" _
                                & "", "" _
                                & "m_prenatal A JOIN m_person B ON(A.PID = B.PID)" _
                                & "", " WHERE A.PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "' AND A.STATUS_AF <> '8'  GROUP BY A.PID  ")

        If rs.Tables(0).Rows.Count > 0 Then
            txtDATE_HCT.Enabled = True
            DateTimePicker3.Enabled = True
            txtDATE_HCT2.Enabled = True
            DateTimePicker5.Enabled = True

            ' tmpGravida holds the highest pregnancy number, with NULL counted as 0 through
            ' IFNULL. Both follow-up queries reuse it.
            tmpGravida = rs.Tables(0).Rows(0).Item("m_GRAVDA")
            ' Joining m_labor on PID and GRAVIDA finds whether this pregnancy already has a
            ' delivery.
            rs9 = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                            " m_prenatal A JOIN m_labor B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) ", _
                                            " WHERE A.PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "'" & _
                                                    " AND IFNULL(A.GRAVIDA,0) = '" & tmpGravida & "'" & _
                                                    " AND A.STATUS_AF <> '8' ")
            If rs9.Tables(0).Rows.Count > 0 Then
                ' Example: highest gravida 2 with a labor row gives 3 here. The lab group is
                ' disabled because the new pregnancy has no record yet.
                Me.txtGRAVIDA.Text = CInt(tmpGravida) + 1
                GroupBox2.Enabled = False
            Else
                rs8 = ClsBusiness.Lc_Business.SELECT_TABLE("*", _
                                            " m_prenatal A ", _
                                            " WHERE A.PID = '" & pPID.Replace("\", "\\").Replace("'", "''") & "'" & _
                                                    " AND IFNULL(A.GRAVIDA,0) = '" & tmpGravida & "'" & _
                                                    " AND A.STATUS_AF <> '8' ")
                If rs8.Tables(0).Rows.Count > 0 Then
                    ' tmpUpdate and tmpROWID mark that an existing prenatal row, rather than a new
                    ' one, is being edited.
                    tmpUpdate = True
                    Me.txtGRAVIDA.Text = tmpGravida
                    tmpROWID = rs8.Tables(0).Rows(0).Item("ROWID")
                    If IsDBNull(rs8.Tables(0).Rows(0).Item("LMP")) = False Then
                        ' A stored "20230115" becomes "2566" & "0115" (Option Strict Off makes +
                        ' numeric), so "25660115" is parsed and shown as "15/01/2566".
                        Me.txtLMP.Text = Date.ParseExact(rs8.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4) + 543 & rs8.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                        If sDATE_SERV <> "" Then
                            Dim edate As Date = Date.ParseExact(Me.txtLMP.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)
                            Dim edate2 As Date = Date.ParseExact(Me.txtDATE_SERV.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)
                            ' Gestational age in weeks comes from the gap between LMP and the
                            ' service date.
                            Dim diff As TimeSpan = edate2 - edate
                            Dim eLMP As DateTime = New DateTime(diff.Ticks)
                            ' new DateTime(ticks) counts from 1 January of year 1, so for a gap
                            ' under a year DayOfYear - 1 equals the day count. Example: 100 days
                            ' gives DayOfYear 101, and (101-1)\7 = 14 weeks.
                            Me.txtGA.Text = ((eLMP.DayOfYear - 1) \ 7).ToString("0")
                        End If
                    End If
                    If IsDBNull(rs8.Tables(0).Rows(0).Item("EDC")) = False Then
                        Me.txtEDC.Text = Date.ParseExact(rs8.Tables(0).Rows(0).Item("EDC").ToString.Substring(0, 4) + 543 & rs8.Tables(0).Rows(0).Item("EDC").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                    End If
                    If IsDBNull(rs8.Tables(0).Rows(0).Item("VDRL_RESULT")) = False Then

                        Me.txtVDRL_RESULT.Text = rs8.Tables(0).Rows(0).Item("VDRL_RESULT")
                        ' Result codes 1, 2, 3, 4 and 9 each map to one radio button. Any other
                        ' stored value fills the text box only. HB, HIV and thalassemia follow the
                        ' same pattern.
                        Select Case txtVDRL_RESULT.Text
                            Case "1" : optVDRL_RESULT1.Checked = True
                            Case "2" : optVDRL_RESULT2.Checked = True
                            Case "3" : optVDRL_RESULT3.Checked = True
                            Case "4" : optVDRL_RESULT4.Checked = True
                            Case "9" : optVDRL_RESULT9.Checked = True

                        End Select

                    End If

                    If IsDBNull(rs8.Tables(0).Rows(0).Item("HB_RESULT")) = False Then

                        Me.txtHB_RESULT.Text = rs8.Tables(0).Rows(0).Item("HB_RESULT")
                        Select Case txtHB_RESULT.Text
                            Case "1" : optHB_RESULT1.Checked = True
                            Case "2" : optHB_RESULT2.Checked = True
                            Case "3" : optHB_RESULT3.Checked = True
                            Case "4" : optHB_RESULT4.Checked = True
                            Case "9" : optHB_RESULT9.Checked = True

                        End Select
                    End If

                    If IsDBNull(rs8.Tables(0).Rows(0).Item("HIV_RESULT")) = False Then

                        Me.txtHIV_RESULT.Text = rs8.Tables(0).Rows(0).Item("HIV_RESULT")
                        Select Case txtHIV_RESULT.Text
                            Case "1" : optHIV_RESULT1.Checked = True
                            Case "2" : optHIV_RESULT2.Checked = True
                            Case "3" : optHIV_RESULT3.Checked = True
                            Case "4" : optHIV_RESULT4.Checked = True
                            Case "9" : optHIV_RESULT9.Checked = True
                        End Select
                    End If

                    If IsDBNull(rs8.Tables(0).Rows(0).Item("DATE_HCT")) = False Then

                        ' DATE_HCT can hold an empty string as well as NULL. Only a non-empty
                        ' value is passed to Substring and the date conversion.
                        If rs8.Tables(0).Rows(0).Item("DATE_HCT") <> "" Then
                            Me.txtDATE_HCT.Text = Date.ParseExact(rs8.Tables(0).Rows(0).Item("DATE_HCT").ToString.Substring(0, 4) + 543 & rs8.Tables(0).Rows(0).Item("DATE_HCT").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                        Else
                            txtDATE_HCT.Text = ""
                        End If

                    End If

                    If IsDBNull(rs8.Tables(0).Rows(0).Item("HCT_RESULT")) = False Then
                        Me.txtHCT_RESULT.Text = rs8.Tables(0).Rows(0).Item("HCT_RESULT")
                    End If

                    If IsDBNull(rs8.Tables(0).Rows(0).Item("DATE_HCT2")) = False Then

                        If rs8.Tables(0).Rows(0).Item("DATE_HCT2") <> "" Then
                            Me.txtDATE_HCT2.Text = Date.ParseExact(rs8.Tables(0).Rows(0).Item("DATE_HCT2").ToString.Substring(0, 4) + 543 & rs8.Tables(0).Rows(0).Item("DATE_HCT2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                        Else
                            txtDATE_HCT2.Text = ""
                        End If


                    End If

                    If IsDBNull(rs8.Tables(0).Rows(0).Item("HCT_RESULT2")) = False Then
                        Me.txtHCT_RESULT2.Text = rs8.Tables(0).Rows(0).Item("HCT_RESULT2")
                    End If

                    If IsDBNull(rs8.Tables(0).Rows(0).Item("THALASSEMIA")) = False Then

                        Me.txtTHALASSEMIA.Text = rs8.Tables(0).Rows(0).Item("THALASSEMIA")
                        Select Case txtTHALASSEMIA.Text
                            Case "1" : optTHALASSEMIA1.Checked = True
                            Case "2" : optTHALASSEMIA2.Checked = True
                            Case "3" : optTHALASSEMIA3.Checked = True
                            Case "4" : optTHALASSEMIA4.Checked = True
                            Case "9" : optTHALASSEMIA9.Checked = True
                        End Select
                    End If

                End If
            End If

            ' CheckLABOR runs whenever a prenatal record exists, including the new-pregnancy case
            ' where most fields are still blank and will fail.
            Call CheckLABOR()
            ' With a visit open, GroupBox1 is enabled and focus moves to the ANC result. Without
            ' one, the lab group stays locked.
            If sSEQ <> "" Then
                Me.GroupBox1.Enabled = True
                Me.txtANCRESULT.Select()

            Else
                GroupBox2.Enabled = False
            End If
        Else
            ' The person has no prenatal record at all, so the lab group and the HCT date inputs
            ' stay disabled.
            GroupBox2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Colors each prenatal field pink or yellow and sets tmpChkLabor. Only LMP, EDC and the first
    ''' HCT date can clear tmpChkLabor. A zero gravida and unknown result codes are only colored
    ''' pink, and DATE_HCT2 and the HCT results are not checked here.
    ''' </summary>
    Private Sub CheckLABOR()
        Dim x As String


        Dim tmpChkDate2 As Date
        Dim tmpChkDate As Date
        Dim tmpNewDate, tmpNewDate2 As Date
        Dim tmpDate As String

        ' Starts as passing; any failing date check below clears it.
        tmpChkLabor = True

        If txtGRAVIDA.Text = "0" Then
            txtGRAVIDA.BackColor = Color.LightPink
        Else
            txtGRAVIDA.BackColor = System.Drawing.SystemColors.Window
        End If
        ' The input is masked, so removing the "_" placeholders and "/" separators shows whether
        ' anything was typed.
        If txtLMP.Text.Replace("_", "").Replace("/", "") = "" Then
            txtLMP.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf ModEnCrypt.CheckDate(txtLMP.Text) = False Then
            txtLMP.BackColor = Color.LightPink
            tmpChkLabor = False
        Else 'เช็ควันที่เกินปัจุบัน
            ' The typed year is Buddhist era. Subtracting 543 gives the Gregorian date that
            ' CheckDateToday receives as yyyyMMdd; for example 15/01/2566 becomes 20230115.
            tmpChkDate2 = CDate(txtLMP.Text)
            tmpChkDate = tmpChkDate2.AddYears(-543)
            If ModEnCrypt.CheckDateToday(tmpChkDate.ToString("yyyyMMdd")) = False Then
                txtLMP.BackColor = Color.LightPink
                tmpChkLabor = False
            Else
                txtLMP.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' EDC is only checked for presence and format, not against today's date.
        If txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            txtEDC.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf ModEnCrypt.CheckDate(txtEDC.Text) = False Then
            txtEDC.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            txtEDC.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' An unrecognized code only colors the box. A valid one also checks the matching radio
        ' button, keeping box and buttons in step when typed by hand.
        If txtVDRL_RESULT.Text <> "1" And txtVDRL_RESULT.Text <> "2" And txtVDRL_RESULT.Text <> "3" And txtVDRL_RESULT.Text <> "4" And txtVDRL_RESULT.Text <> "9" Then
            txtVDRL_RESULT.BackColor = Color.LightPink
        Else
            txtVDRL_RESULT.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtVDRL_RESULT.Text
                Case "1" : optVDRL_RESULT1.Checked = True
                Case "2" : optVDRL_RESULT2.Checked = True
                Case "3" : optVDRL_RESULT3.Checked = True
                Case "4" : optVDRL_RESULT4.Checked = True
                Case "9" : optVDRL_RESULT9.Checked = True

            End Select
        End If


        If txtHB_RESULT.Text <> "1" And txtHB_RESULT.Text <> "2" And txtHB_RESULT.Text <> "3" And txtHB_RESULT.Text <> "4" And txtHB_RESULT.Text <> "9" Then
            txtHB_RESULT.BackColor = Color.LightPink
        Else
            txtHB_RESULT.BackColor = Color.FromArgb(255, 255, 128)

            x = txtHB_RESULT.Text
            Select Case x
                Case "1" : optHB_RESULT1.Checked = True
                Case "2" : optHB_RESULT2.Checked = True
                Case "3" : optHB_RESULT3.Checked = True
                Case "4" : optHB_RESULT4.Checked = True
                Case "9" : optHB_RESULT9.Checked = True

            End Select
        End If

        If txtHIV_RESULT.Text <> "1" And txtHIV_RESULT.Text <> "2" And txtHIV_RESULT.Text <> "3" And txtHIV_RESULT.Text <> "4" And txtHIV_RESULT.Text <> "9" Then
            txtHIV_RESULT.BackColor = Color.LightPink
        Else
            txtHIV_RESULT.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtHIV_RESULT.Text
                Case "1" : optHIV_RESULT1.Checked = True
                Case "2" : optHIV_RESULT2.Checked = True
                Case "3" : optHIV_RESULT3.Checked = True
                Case "4" : optHIV_RESULT4.Checked = True
                Case "9" : optHIV_RESULT9.Checked = True
            End Select
        End If

        ' The first HCT date must be present, valid, pass the today check and not be earlier than
        ' LMP.
        If txtDATE_HCT.Text.Replace("_", "").Replace("/", "") = "" Then
            txtDATE_HCT.BackColor = Color.LightPink
            tmpChkLabor = False
        ElseIf ModEnCrypt.CheckDate(txtDATE_HCT.Text) = False Then
            txtDATE_HCT.BackColor = Color.LightPink
            tmpChkLabor = False
        Else
            tmpChkDate2 = CDate(txtDATE_HCT.Text)
            tmpChkDate = tmpChkDate2.AddYears(-543)
            If ModEnCrypt.CheckDateToday(tmpChkDate.ToString("yyyyMMdd")) = False Then
                txtDATE_HCT.BackColor = Color.LightPink
                tmpChkLabor = False
            Else

                tmpChkDate2 = CDate(txtDATE_HCT.Text)
                tmpNewDate = tmpChkDate2.AddYears(-543)
                tmpDate = tmpNewDate.ToString("yyyyMMdd")

                tmpNewDate2 = CDate(txtLMP.Text)
                tmpChkDate = tmpNewDate2.AddYears(-543)

                ' Both dates are fixed-width yyyyMMdd strings, so string order matches date order.
                ' Example: "20230110" < "20230115" flags an HCT date five days before LMP.
                If tmpDate < tmpChkDate.ToString("yyyyMMdd") Then
                    txtDATE_HCT.BackColor = Color.LightPink
                    tmpChkLabor = False
                Else
                    txtDATE_HCT.BackColor = Color.FromArgb(255, 255, 128)
                End If
            End If
        End If

        If txtTHALASSEMIA.Text <> "1" And txtTHALASSEMIA.Text <> "2" And txtTHALASSEMIA.Text <> "3" And txtTHALASSEMIA.Text <> "4" And txtTHALASSEMIA.Text <> "9" Then
            txtTHALASSEMIA.BackColor = Color.LightPink
        Else
            txtTHALASSEMIA.BackColor = Color.FromArgb(255, 255, 128)
            x = txtTHALASSEMIA.Text
            Select Case x
                Case "1" : optTHALASSEMIA1.Checked = True
                Case "2" : optTHALASSEMIA2.Checked = True
                Case "3" : optTHALASSEMIA3.Checked = True
                Case "4" : optTHALASSEMIA4.Checked = True
                Case "9" : optTHALASSEMIA9.Checked = True
            End Select
        End If

        ' The error panel mirrors tmpChkLabor and is shown whenever any required date failed.
        If tmpChkLabor = False Then
            PanelError.Visible = True
        Else
            PanelError.Visible = False
        End If
    End Sub

End Class
