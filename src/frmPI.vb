Imports MySql.Data.MySqlClient

Public Class frmPI
    Dim tmpSex As String = ""
    Dim tmpAge As Integer = 0
    Private Sub frmPI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView14.Visible = True Then
                    ListView14.Visible = False
                End If
        End Select
    End Sub
    Private Sub frmPI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtBTEMP.Text = "0.0"
        txtSBP.Text = "0"
        txtDBP.Text = "0"
        txtSBP2.Text = "0"
        txtDBP2.Text = "0"
        txtRR.Text = "0"
        txtPR.Text = "0"
        txtHEIGHT.Text = "0"
        txtWEIGHT.Text = "0.0"
        txtHEADCIRCUM.Text = "0"
        txtWAIST_CM.Text = "0"

        Call ShearchPerson()
        With ListView14
            .Columns.Add("อาการสำคัญ", 690, HorizontalAlignment.Center)
        End With
        ListView14.View = View.Details
        ListView14.GridLines = True

        If svCC <> "" Then
            txtCHIEFCOMP.Text = svCC
        End If
        If svPI <> "" Then
            txtPI.Text = svPI
        End If
        If sSEQ <> "" Then
            Dim dsSearv As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(PI,'') AS PI", "n_service_remark", " WHERE SEQ = '" & sSEQ & "'")
            If dsSearv.Tables(0).Rows.Count > 0 Then
                txtPI.Text = dsSearv.Tables(0).Rows(0)("PI")
                svPI = txtPI.Text
            End If

            Dim dsMservice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(CHIEFCOMP,'') AS CHIEFCOMP", "m_service", " WHERE SEQ = '" & sSEQ & "'")
            If dsMservice.Tables(0).Rows.Count > 0 Then
                txtCHIEFCOMP.Text = dsMservice.Tables(0).Rows(0)("CHIEFCOMP")
                svCC = txtCHIEFCOMP.Text
            End If
        End If
        Call SearchHI()
        If qSEQ <> "" Then
            Call SearchQ()
        Else
            txtBTEMP.Text = piTmp
            txtSBP.Text = piSBP
            txtDBP.Text = piDBP
            txtSBP2.Text = piSBP2
            txtDBP2.Text = piDBP2
            txtRR.Text = piRR
            txtPR.Text = piPR
            txtHEIGHT.Text = piHt
            txtWEIGHT.Text = piWt
            txtHEADCIRCUM.Text = piHC
            txtWAIST_CM.Text = piWAIST
            If piWt <> "" And piHt <> "" Then
                Try
                    Call BMI()
                    Call CheckPingPong()
                Catch ex As Exception

                End Try
            End If
            If piHt = "0" Then
                If tmpAge >= 20 Then
                    Dim dt_ht As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(HEIGHT,0) AS HEIGHT ", "m_service", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC LIMIT 1 ")
                    If dt_ht.Tables(0).Rows.Count > 0 Then
                        txtHEIGHT.Text = dt_ht.Tables(0).Rows(0)("HEIGHT")
                    End If
                End If
            End If

        End If
        Call DrugAllergySearch()
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.Text.Length
    End Sub
    Private Sub SearchQ()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_service_queue", "WHERE SEQ = '" & qSEQ & "'")
        If ds.Tables(0).Rows.Count = 1 Then
            txtCHIEFCOMP.Text = ds.Tables(0).Rows(0)("CHIEFCOMP")
            txtPI.Text = ds.Tables(0).Rows(0)("PI")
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
            Call BMI()
            Call CheckPingPong()
        End If

    End Sub
    Private Sub SearchHI()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(PI,'') AS PI,IFNULL(OPER,'') AS OPER", "n_person_health", " WHERE PID = '" & pPID & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            txtHI.Text = ds.Tables(0).Rows(0)("PI")
            txtOPER.Text = ds.Tables(0).Rows(0)("OPER")
        End If
    End Sub
    Private Sub DrugAllergySearch()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("RX_REMARK", "n_drugallergy_remark", " WHERE PID = '" & pPID & "' AND RX_REMARK <> '' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtAllergy.Text = ds.Tables(0).Rows(0)("RX_REMARK")
        End If
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim Bdate As String
        Bdate = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_person_health", " WHERE PID = '" & pPID & "'")
        Dim PARENT, BROTHER, HX, SMOKE, ALCOHOL, EXERCISE, TAST, CAR, CONDOM As String
        SMOKE = "0"
        ALCOHOL = "0"
        EXERCISE = "0"
        TAST = "0"
        CAR = "0"
        CONDOM = "0"
        Dim FATHER, MOTHER, SISTER1, SISTER2, SISTER3, SISTER4, SISTER5, SISTER6, SISTER7, TYPE_PRIVILEGE As String
        Dim BROTHER1, BROTHER2, BROTHER3, BROTHER4, BROTHER5, BROTHER6, BROTHER7, BROTHER8, BROTHER9, BROTHER10 As String
        Dim HX1, HX2, HX3, HX4, HX5, HX6, HX7, HX8, HX9, HX10, HX11, HX12, HX13, HX14, HX15 As String

        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_person_health", "PI = '" & MySqlHelper.EscapeString(txtHI.Text) & "',OPER = '" & MySqlHelper.EscapeString(txtOPER.Text) & "' ", "PID = '" & pPID & "'")
        Else
            FATHER = "0"
            MOTHER = "0"
            SISTER1 = "0"
            SISTER2 = "0"
            SISTER3 = "0"
            SISTER4 = "0"
            SISTER5 = "0"
            SISTER6 = "0"
            SISTER7 = "0"
            TYPE_PRIVILEGE = "0"

            BROTHER1 = "0"
            BROTHER2 = "0"
            BROTHER3 = "0"
            BROTHER4 = "0"
            BROTHER5 = "0"
            BROTHER6 = "0"
            BROTHER7 = "0"
            BROTHER8 = "0"
            BROTHER9 = "0"
            BROTHER10 = "0"

            HX1 = "0"
            HX2 = "0"
            HX3 = "0"
            HX4 = "0"
            HX5 = "0"
            HX6 = "0"
            HX7 = "0"
            HX8 = "0"
            HX9 = "0"
            HX10 = "0"
            HX11 = "0"
            HX12 = "0"
            HX13 = "0"
            HX14 = "0"
            HX15 = "0"

            PARENT = ""
            PARENT = FATHER & "#" & MOTHER & "#" & SISTER1 & "#" & SISTER2 & "#" & SISTER3 & "#" & SISTER4 & "#" & SISTER5 & "#" & SISTER6 & "#" & SISTER7 & "#" & TYPE_PRIVILEGE
            BROTHER = ""
            BROTHER = BROTHER1 & "#" & BROTHER2 & "#" & BROTHER3 & "#" & BROTHER4 & "#" & BROTHER5 & "#" & BROTHER6 & "#" & BROTHER7 & "#" & BROTHER8 & "#" & BROTHER9 & "#" & BROTHER10
            HX = ""
            HX = HX1 & "#" & HX2 & "#" & HX3 & "#" & HX4 & "#" & HX5 & "#" & HX6 & "#" & HX7 & "#" & HX8 & "#" & HX9 & "#" & HX10 & "#" & HX11 & "#" & HX12 & "#" & HX13 & "#" & HX14 & "#" & HX15
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_person_health (PID,PARENT,BROTHER,HX,SMOKE,ALCOHOL,EXERCISE,TAST,CAR,CONDOM,D_UPDATE,USER_REC,SMOKE_OFF,ALCOHOL_OFF,PI,OPER)", "'" & pPID & "','" & PARENT & "','" & BROTHER & "','" & HX & "','" & SMOKE & "','" & ALCOHOL & "','" & EXERCISE & "','" & TAST & "','" & CAR & "','" & CONDOM & "','" & Bdate & "','" & vUSERID & "','','','" & MySqlHelper.EscapeString(txtHI.Text) & "','" & MySqlHelper.EscapeString(txtOPER.Text) & "'")
        End If
        If sSEQ <> "" Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_service_remark", "PI = '" & MySqlHelper.EscapeString(txtPI.Text) & "'", " SEQ = '" & sSEQ & "' ")
        End If
        If qSEQ <> "" Then
            Dim CC As String = MySqlHelper.EscapeString(txtCHIEFCOMP.Text)
            Dim BTEMP As String = MySqlHelper.EscapeString(txtBTEMP.Text)
            Dim SBP As String = MySqlHelper.EscapeString(txtSBP.Text)
            Dim DBP As String = MySqlHelper.EscapeString(txtDBP.Text)
            Dim PR As String = MySqlHelper.EscapeString(txtPR.Text)
            Dim RR As String = MySqlHelper.EscapeString(txtRR.Text)
            Dim WEIGHT As String = MySqlHelper.EscapeString(txtWEIGHT.Text)
            Dim HEIGHT As String = MySqlHelper.EscapeString(txtHEIGHT.Text)
            Dim WAIST_CM As String = MySqlHelper.EscapeString(txtWAIST_CM.Text)
            Dim HEADCIRCUM As String = MySqlHelper.EscapeString(txtHEADCIRCUM.Text)
            Dim PI As String = txtPI.Text
            Dim SBP2 As String = MySqlHelper.EscapeString(txtSBP2.Text)
            Dim DBP2 As String = MySqlHelper.EscapeString(txtDBP2.Text)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service_queue", "CHIEFCOMP = '" & CC & "',BTEMP = '" & BTEMP & "',SBP = '" & SBP & "',DBP = '" & DBP & "',SBP2 = '" & SBP2 & "',DBP2 = '" & DBP2 & "',PR = '" & PR & "',RR = '" & RR & "',WEIGHT = '" & WEIGHT & "',HEIGHT = '" & HEIGHT & "',WAIST_CM = '" & WAIST_CM & "',HEADCIRCUM = '" & HEADCIRCUM & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & Bdate & "',PI = '" & MySqlHelper.EscapeString(PI) & "'", "SEQ = '" & qSEQ & "'")
        End If
        svCC = txtCHIEFCOMP.Text
        svPI = txtPI.Text

        Dim dsAllergy As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_drugallergy_remark", " WHERE PID = '" & pPID & "'")
        If dsAllergy.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_drugallergy_remark ", "RX_REMARK = '" & MySqlHelper.EscapeString(txtAllergy.Text) & "'", "PID = '" & pPID & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_drugallergy_remark (PID,RX_REMARK)", "'" & pPID & "','" & MySqlHelper.EscapeString(txtAllergy.Text) & "'")
        End If
        piTmp = txtBTEMP.Text
        piSBP = txtSBP.Text
        piDBP = txtDBP.Text
        piSBP2 = txtSBP2.Text
        piDBP2 = txtDBP2.Text
        piRR = txtRR.Text
        piPR = txtPR.Text
        piHt = txtHEIGHT.Text
        piWt = txtWEIGHT.Text
        piHC = txtHEADCIRCUM.Text
        piWAIST = txtWAIST_CM.Text
        Me.Close()
    End Sub
    Private Sub txtCHIEFCOMP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCHIEFCOMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If ListView14.Visible = True Then
                    ListView14.Visible = False
                End If
                txtPI.Select()
            End If
            If e.KeyCode = Keys.Down Then
                ListView14.Focus()
                ListView14.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtCHIEFCOMP_KeyUp(sender As Object, e As KeyEventArgs) Handles txtCHIEFCOMP.KeyUp
        If e.KeyCode = Keys.Escape Then
            ListView14.Visible = False
        ElseIf e.KeyCode <> Keys.Enter Then
            If txtCHIEFCOMP.Text.Length > 0 Then
                Dim ds_detail As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATA_TEXT", "at_chiefcomp ", " WHERE DATA_TEXT LIKE '" & txtCHIEFCOMP.Text.Replace("'", "") & "%'")
                If ds_detail.Tables(0).Rows.Count > 0 Then
                    ListView14.Visible = True
                    Call DisplayDataChief(ds_detail)
                Else
                    ListView14.Items.Clear()
                    ListView14.Visible = False
                End If
            End If
        End If
    End Sub
    Private Sub DisplayDataChief(ByVal ds As DataSet)
        Dim Arr() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            Me.ListView14.Items.Clear()
            Me.ListView14.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)
                Dim LVT As ListViewItem
                If Not IsDBNull(dr("DATA_TEXT")) Then
                    LVT = ListView14.Items.Add(dr("DATA_TEXT"))
                Else
                    LVT = ListView14.Items.Add("-")
                End If

                If LVT.Index Mod 2 = 0 Then
                    LVT.BackColor = Color.Ivory
                End If
            Next
            Me.ListView14.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error CC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ListView14Action()
        For i As Integer = 0 To ListView14.SelectedItems.Count - 1
            Dim LVI As ListViewItem = ListView14.SelectedItems(i)
            txtCHIEFCOMP.Text = LVI.SubItems(0).Text
        Next
    End Sub

    Private Sub ListView14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView14.Click
        ListView14Action()
        ListView14.Visible = False
        txtCHIEFCOMP.Select()
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
    End Sub

    Private Sub ListView14_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView14.ItemSelectionChanged
        ListView14Action()
    End Sub

    Private Sub ListView14_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView14.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView14Action()
                ListView14.Visible = False
                txtCHIEFCOMP.Select()
                txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.TextLength
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPI_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPI.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtHI.Select()
                txtHI.SelectionStart = txtHI.Text.Length
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHI_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHI.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtOPER.Select()
                txtOPER.SelectionStart = txtOPER.Text.Length
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtOPER_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOPER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtAllergy.Select()
                txtAllergy.SelectionStart = txtAllergy.Text.Length
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ShearchPerson()
        Dim dsPerson As DataSet
        Dim strBirth As String = "" : Dim strTmp As Integer = 0
        dsPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
        If dsPerson.Tables(0).Rows.Count > 0 Then
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("SEX")) Then
                tmpSex = dsPerson.Tables(0).Rows(0)("SEX").ToString
            End If
            If Not IsDBNull(dsPerson.Tables(0).Rows(0)("BIRTH")) And dsPerson.Tables(0).Rows(0)("BIRTH") <> "" Then
                strBirth = dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543 & dsPerson.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim t__date As Date = DateTime.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(t__date.ToString("dd/MM/yyyy")) = True Then
                    Dim dtPInfoBirthDate As Date = DateTime.ParseExact(strBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim diff As TimeSpan
                    Dim dtd As Date
                    Dim month As Integer = 0
                    Dim days As Integer = 0
                    Dim s_dob As String = Nothing
                    If dtPInfoBirthDate < Date.Now Then
                        diff = Date.Now - dtPInfoBirthDate
                        dtd = New DateTime(diff.Ticks)

                        strTmp = (dtd.Year - 1)
                        tmpAge = strTmp
                        month = dtd.Month - 1
                        days = dtd.Day - 1
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub BMI()
        Dim bmiValue As Double = 0.0
        Dim iht As Integer = 0
        Dim ilevel As String = ""
        If tmpAge > 5 Then
            If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
                iht = CInt(txtHEIGHT.Text) / 100
                Dim bmix As Double = CInt(txtWEIGHT.Text) / ((CInt(txtHEIGHT.Text) / 100) * (CInt(txtHEIGHT.Text) / 100))
                bmiValue = bmix.ToString("0.0")
                Label94.Text = "(BMI = " & bmiValue.ToString("0.0") & ")"
                If bmiValue > 24.9 Then
                    Label94.ForeColor = Color.Crimson
                Else
                    Label94.ForeColor = Color.Blue
                End If
            Else
                Label94.ForeColor = Color.Blue
                Label94.Text = ""
            End If
        Else
            Dim wt As String = CDbl(txtWEIGHT.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
            Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" NLEVEL ", "l_bwh_chart", " WHERE SEX = '" & MySqlHelper.EscapeString(tmpSex) & "' AND HEIGHT = '" & MySqlHelper.EscapeString(txtHEIGHT.Text) & "' AND (WEIGHT_MIN < " & wt & " AND WEIGHT_MAX >= " & wt & ") ")
            If dt.Tables(0).Rows.Count > 0 Then
                ilevel = dt.Tables(0).Rows(0)("NLEVEL")
                Select Case ilevel
                    Case "1"
                        Label94.Text = "ผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "2"
                        Label94.Text = "ค่อนข้างผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "3"
                        Label94.Text = "สมส่วน"
                        Label94.ForeColor = Color.Blue
                    Case "4"
                        Label94.Text = "ท้วม"
                        Label94.ForeColor = Color.Crimson
                    Case "5"
                        Label94.Text = "ค่อนข้างอ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case "6"
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case Else
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                End Select
            Else
                Label94.Text = ""
            End If
        End If
    End Sub
    Private Sub CheckPingPong()
        Dim SBP, DBP, FBS As Double
        SBP = 0.0
        DBP = 0.0
        FBS = 0.0
        Dim bFBS As Boolean
        Dim dsCC As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LABRESULT", " n_labfu_q a JOIN l_labprice b ON(a.LABTEST = b.LAB_CODE) ", " WHERE SEQ = '" & qSEQ & "' AND PID = '" & pPID & "' AND b.LABFU_CODE IN('0531002','0531101')")

        If dsCC.Tables(0).Rows.Count > 0 Then
            FBS = dsCC.Tables(0).Rows(0)("LABRESULT")
        End If
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '7'")
        If dt.Tables(0).Rows.Count > 0 Then
            Dim strCon As String = dt.Tables(0).Rows(0)("DIAGCODE")
            Dim Dchonic As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic", " WHERE PID = '" & pPID & "' AND CHRONIC IN('" & strCon.Replace(",", "','") & "') AND TYPEDISCH = '03' AND STATUS_AF <> '8' GROUP BY PID ")
            If Dchonic.Tables(0).Rows.Count > 0 Then
                PanelPingpong.BackColor = Color.Black
                Exit Sub
            End If
        End If
        If CInt(txtSBP.Text) > 0 And CInt(txtDBP.Text) > 0 Then
            If CInt(txtSBP2.Text) > 0 Then
                SBP = CInt(txtSBP2.Text)
            Else
                SBP = CInt(txtSBP.Text)
            End If
            If CInt(txtDBP2.Text) > 0 Then
                DBP = CInt(txtDBP2.Text)
            Else
                DBP = CInt(txtDBP.Text)
            End If
        Else
            Exit Sub
        End If

        Dim dtdm As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "m_chronic A JOIN l_chronic B ON(A.CHRONIC = B.CODE)", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND DMHT = 'Y'")
        If dtdm.Tables(0).Rows.Count = 0 Then
            Dim dt2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '2'")
            If dt2.Tables(0).Rows.Count > 0 Then
                If dt2.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True And CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP2"), dt2.Tables(0).Rows(0)("S3")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                End If
                If dt2.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True And CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP2"), dt2.Tables(0).Rows(0)("S4")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    End If
                End If
                If dt2.Tables(0).Rows(0)("S6") = "" Then
                    bFBS = CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5"))
                    If bFBS = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5")) = True And CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS2"), dt2.Tables(0).Rows(0)("S6")) = True Then
                        PanelPingpong.BackColor = Color.Lime
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.White
                        Exit Sub
                    End If
                End If
            End If
        Else
            Dim dt2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '6'")
            If dt2.Tables(0).Rows.Count > 0 Then
                If dt2.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True And CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP2"), dt2.Tables(0).Rows(0)("S3")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                End If
                If dt2.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True And CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP2"), dt2.Tables(0).Rows(0)("S4")) = True Then
                        PanelPingpong.BackColor = Color.LightPink
                        Exit Sub
                    End If
                End If
            End If
            If dt2.Tables(0).Rows(0)("S6") = "" Then
                bFBS = CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5"))
                If bFBS = True Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            Else
                If CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5")) = True And CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS2"), dt2.Tables(0).Rows(0)("S6")) = True Then
                    PanelPingpong.BackColor = Color.LightPink
                    Exit Sub
                End If
            End If

            dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '5'")
            If dt2.Tables(0).Rows.Count > 0 Then
                If dt2.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True And CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP2"), dt2.Tables(0).Rows(0)("S3")) = True Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                End If
                If dt2.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True And CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP2"), dt2.Tables(0).Rows(0)("S4")) = True Then
                        PanelPingpong.BackColor = Color.Orange
                        Exit Sub
                    End If
                End If
            End If
            If dt2.Tables(0).Rows(0)("S6") = "" Then
                bFBS = CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5"))
                If bFBS = True Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            Else
                If CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5")) = True And CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS2"), dt2.Tables(0).Rows(0)("S6")) = True Then
                    PanelPingpong.BackColor = Color.Orange
                    Exit Sub
                End If
            End If

            dt2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_pingpong_config", " WHERE TYPE = '4'")
            If dt2.Tables(0).Rows.Count > 0 Then
                If dt2.Tables(0).Rows(0)("S3") = "" Then
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                Else
                    If CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP1"), dt2.Tables(0).Rows(0)("S1")) = True And CheckPINGPONG1(SBP, dt2.Tables(0).Rows(0)("SBP2"), dt2.Tables(0).Rows(0)("S3")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If
                If dt2.Tables(0).Rows(0)("S4") = "" Then
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP1"), dt2.Tables(0).Rows(0)("S2")) = True And CheckPINGPONG1(DBP, dt2.Tables(0).Rows(0)("DBP2"), dt2.Tables(0).Rows(0)("S4")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                    End If
                End If
                If dt2.Tables(0).Rows(0)("S6") = "" Then
                    bFBS = CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5"))
                    If bFBS = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub
                    End If
                Else
                    If CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS1"), dt2.Tables(0).Rows(0)("S5")) = True And CheckPINGPONG1(FBS, dt2.Tables(0).Rows(0)("FBS2"), dt2.Tables(0).Rows(0)("S6")) = True Then
                        PanelPingpong.BackColor = Color.Yellow
                        Exit Sub
                    Else
                        PanelPingpong.BackColor = Color.Green
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtBTEMP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBTEMP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Dim iTemp As Double
                    iTemp = CDbl(txtBTEMP.Text)
                    txtBTEMP.Text = iTemp.ToString("#0.0")
                    If (txtBTEMP.Text > 50) Then
                        MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBTEMP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTEMP.SelectAll()
                    Exit Sub
                End Try
                txtSBP.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtBTEMP_Leave(sender As Object, e As EventArgs) Handles txtBTEMP.Leave
        Try
            txtBTEMP.Text = CDbl(txtBTEMP.Text).ToString("#0.0")
            If (txtBTEMP.Text > 50) Then
                MessageBox.Show("อาจบันทึกอุณหภูมิไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBTEMP.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBTEMP.SelectAll()
        End Try
    End Sub

    Private Sub txtSBP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try

                    txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP.SelectAll()
                    Exit Sub
                End Try
                txtDBP.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSBP_Leave(sender As Object, e As EventArgs) Handles txtSBP.Leave
        Try

            txtSBP.Text = CInt(txtSBP.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.SelectAll()
        End Try
    End Sub

    Private Sub txtDBP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDBP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Dim iTemp As Integer
                    iTemp = CInt(txtDBP.Text)
                    txtDBP.Text = iTemp.ToString("##0")
                    If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP.SelectAll()
                    Exit Sub
                End Try
                txtPR.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtDBP_Leave(sender As Object, e As EventArgs) Handles txtDBP.Leave
        Try
            txtDBP.Text = CInt(txtDBP.Text).ToString("##0")
            If CInt(txtDBP.Text) > CInt(txtSBP.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP.SelectAll()
                Exit Sub
            End If
            Call CheckPingPong()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtPR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtPR.Text = CInt(txtPR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPR.SelectAll()
                    Exit Sub
                End Try
                txtRR.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPR_Leave(sender As Object, e As EventArgs) Handles txtPR.Leave
        Try
            txtPR.Text = CInt(txtPR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPR.SelectAll()
        End Try
    End Sub

    Private Sub txtRR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtRR.Text = CInt(txtRR.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtRR.SelectAll()
                    Exit Sub
                End Try
                txtWEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtRR_Leave(sender As Object, e As EventArgs) Handles txtRR.Leave
        Try
            txtRR.Text = CInt(txtRR.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtRR.SelectAll()
        End Try
    End Sub

    Private Sub txtWEIGHT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtWEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Dim iTemp As Double
                    iTemp = CDbl(txtWEIGHT.Text)
                    txtWEIGHT.Text = iTemp.ToString("##0.0")
                    If (txtWEIGHT.Text > 500) Then
                        MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWEIGHT.SelectAll()

                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtHEIGHT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtWEIGHT_Leave(sender As Object, e As EventArgs) Handles txtWEIGHT.Leave
        Try
            txtWEIGHT.Text = CDbl(txtWEIGHT.Text).ToString("##0.0")
            If (txtWEIGHT.Text > 500) Then
                MessageBox.Show("น้ำหนักมากกว่า 500 กิโลกรัม!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWEIGHT.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWEIGHT.SelectAll()
        End Try
    End Sub

    Private Sub txtHEIGHT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHEIGHT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Dim iTemp As Integer
                    iTemp = CInt(txtHEIGHT.Text)
                    txtHEIGHT.Text = iTemp.ToString("##0")
                    If CInt(txtHEIGHT.Text) > 300 Then
                        MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                    If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                        MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtHEIGHT.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEIGHT.SelectAll()
                    Exit Sub
                End Try
                txtWAIST_CM.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtHEIGHT_Leave(sender As Object, e As EventArgs) Handles txtHEIGHT.Leave
        Try
            txtHEIGHT.Text = CInt(txtHEIGHT.Text).ToString("##0")
            If CInt(txtHEIGHT.Text) > 300 Then
                MessageBox.Show("ส่วนสูงมากกว่า 3 เมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
            End If
            If CInt(txtHEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) < 20 Then
                MessageBox.Show("ส่วนสูงน้อยกว่า 20 เซนติเมตร!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtHEIGHT.SelectAll()
            End If
            Call BMI()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEIGHT.SelectAll()
        End Try
    End Sub

    Private Sub txtWAIST_Cm_KeyDown(sender As Object, e As KeyEventArgs) Handles txtWAIST_CM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Dim iTemp As Integer
                    iTemp = CInt(txtWAIST_CM.Text)
                    txtWAIST_CM.Text = iTemp.ToString("##0")
                    If CInt(txtWAIST_CM.Text) > 500 Then
                        MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtWAIST_CM.SelectAll()
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtWAIST_CM.SelectAll()
                    Exit Sub
                End Try
                If tmpAge > 2 Then
                    txtSBP2.Select()
                Else
                    txtHEADCIRCUM.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtWAIST_Cm_Leave(sender As Object, e As EventArgs) Handles txtWAIST_CM.Leave
        Try
            txtWAIST_CM.Text = CInt(txtWAIST_CM.Text).ToString("##0")
            If CInt(txtWAIST_CM.Text) > 500 Then
                MessageBox.Show("เส้นรอบเอวมากกว่า 500 cm!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtWAIST_CM.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtWAIST_CM.SelectAll()
        End Try
    End Sub

    Private Sub txtHEADCIRCUm_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHEADCIRCUM.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtHEADCIRCUM.SelectAll()
                    Exit Sub
                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtSBP2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try

                    txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSBP2.SelectAll()
                    Exit Sub
                End Try
                txtDBP2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSBP2_Leave(sender As Object, e As EventArgs) Handles txtSBP2.Leave
        Try

            txtSBP2.Text = CInt(txtSBP2.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.SelectAll()
        End Try
    End Sub

    Private Sub txtDBP2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDBP2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Dim iTemp As Integer
                    iTemp = CInt(txtDBP2.Text)
                    txtDBP2.Text = iTemp.ToString("##0")
                    If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                        MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDBP2.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDBP2.SelectAll()
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtDBP2_Leave(sender As Object, e As EventArgs) Handles txtDBP2.Leave
        Try
            txtDBP2.Text = CInt(txtDBP2.Text).ToString("##0")
            If CInt(txtDBP2.Text) > CInt(txtSBP2.Text) Then
                MessageBox.Show("Diastolic > Systolic!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDBP2.SelectAll()
                Exit Sub
            End If
            Call CheckPingPong()
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP2.SelectAll()
            Exit Sub
        End Try
    End Sub

    Private Sub txtHEADCIRCUm_Leave(sender As Object, e As EventArgs) Handles txtHEADCIRCUM.Leave
        Try
            txtHEADCIRCUM.Text = CInt(txtHEADCIRCUM.Text).ToString("##0")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtHEADCIRCUM.SelectAll()
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim frmD As New frmDrugAllergyEdit
        frmD.ShowDialog()
    End Sub

    Private Sub txtAllergy_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAllergy.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtBTEMP.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdExam_Click(sender As Object, e As EventArgs) Handles cmdExam.Click
        Dim frm As New frmPhysicalExamDoctor
        frm.ShowDialog()
    End Sub
End Class
