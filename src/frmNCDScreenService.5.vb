' A form for recording a non-communicable-disease screening for one visit, with a running
' cardiovascular risk grade. Load sets up the history list, binds lookup combos, and fills the
' inputs. The inputs come from an existing m_ncdscreen row for the visit or, if none, from the
' visit's measurements held in the form's fields. Load then puts the person's latest lipid results
' into labels and lists their past screenings. Each CVD option click or a valid Enter on
' lblCVD_Self reruns CheckCVD, which sums risk points into tmpScore and colours Panel8. The Smoke
' handlers copy each committed combo value into a matching label.
Partial Public Class frmNCDScreenService
    Inherits System.Windows.Forms.Form

    Private Sub frmNCDScreenService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' The first column is a 30-pixel blank lead column; ROWID and DATE_SERV get width 0,
            ' so their values stay on each item without being visible.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 80, HorizontalAlignment.Center)
            .Columns.Add("สูบบุหรี่", 80, HorizontalAlignment.Center)
            .Columns.Add("ดื่มสุรา", 80, HorizontalAlignment.Center)
            .Columns.Add("เบาหวานในครอบครัว", 80, HorizontalAlignment.Center)
            .Columns.Add("ความดันในครอบครัว", 80, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 60, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 60, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 60, HorizontalAlignment.Center)
            .Columns.Add("BP1", 70, HorizontalAlignment.Center)
            .Columns.Add("BP2", 70, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 70, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 60, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานที่คัดกรอง", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The provider text is built as "PROVIDER : prename name lname". IFNULL keeps a missing
        ' prename from turning the whole MySQL CONCAT into NULL. When no active provider exists,
        ' the combo is left unbound.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
            End With
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("BSTEST_CODE,CONCAT(BSTEST_CODE,' : ',BSTEST_DESC) AS BSTEST_DESC", "l_bstest", " WHERE STATUS = '1' ORDER BY BSTEST_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboBSTEST
                .DataSource = ds.Tables(0)
                .DisplayMember = "BSTEST_DESC"
                .ValueMember = "BSTEST_CODE"
            End With
        End If
        ' The smoking and drinking combos list the special-PP codes that SaveData writes from
        ' lblSMOKE, lblSMOKE2, lblAlcohol and lblAlcohol2.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", " WHERE STATUS = '1' AND (PPSPECIAL_CODE LIKE '1B50%' OR PPSPECIAL_CODE = '1B51' OR PPSPECIAL_CODE = '1B52') ORDER BY PPSPECIAL_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboSMOKE
                .DataSource = ds.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
            End With
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", " WHERE STATUS = '1' AND (PPSPECIAL_CODE LIKE '1B53%' OR PPSPECIAL_CODE LIKE '1B54%' OR PPSPECIAL_CODE LIKE '1B55%' OR PPSPECIAL_CODE LIKE '1B56%') ORDER BY PPSPECIAL_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboSmoke2
                .DataSource = ds.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
            End With
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", " WHERE STATUS = '1' AND PPSPECIAL_CODE LIKE '1B60%' ORDER BY PPSPECIAL_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboAlcohol
                .DataSource = ds.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
            End With
        End If
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", " WHERE STATUS = '1' AND PPSPECIAL_CODE LIKE '1B61%' ORDER BY PPSPECIAL_CODE")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboAlcohol2
                .DataSource = ds.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
            End With
        End If
        ' Binding a DataSource selects a row but does not raise SelectionChangeCommitted, so these
        ' labels stay empty until the user actually picks an entry.
        lblSMOKE.Text = ""
        lblSMOKE2.Text = ""
        lblAlcohol.Text = ""
        lblAlcohol2.Text = ""

        ' The visit (pPID, sSEQ) is the one frmService opened the form for. A screening already
        ' saved for it is loaded for editing; otherwise the visit's measurements are copied in.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreen", " WHERE PID = '" & pPID & "' AND SEQ = '" & sSEQ & "' AND STATUS_AF <> '8'")
        ' Rows with STATUS_AF '8' are skipped. Only the first matching row is read, and each
        ' column is copied only when it is not NULL, so blank fields keep whatever the designer
        ' set.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dr As DataRow = ds.Tables(0).Rows(0)
            If Not IsDBNull(dr("SMOKE")) Then txtSMOKE.Text = dr("SMOKE")
            If Not IsDBNull(dr("ALCOHOL")) Then txtALCOHOL.Text = dr("ALCOHOL")
            If Not IsDBNull(dr("DMFAMILY")) Then txtDMFAMILY.Text = dr("DMFAMILY")
            If Not IsDBNull(dr("HTFAMILY")) Then txtHTFAMILY.Text = dr("HTFAMILY")
            If Not IsDBNull(dr("WEIGHT")) Then txtWEIGHT.Text = dr("WEIGHT")
            If Not IsDBNull(dr("HEIGHT")) Then txtHEIGHT.Text = dr("HEIGHT")
            If Not IsDBNull(dr("WAIST_CM")) Then txtWAIST_CM.Text = dr("WAIST_CM")
            If Not IsDBNull(dr("SBP_1")) Then txtSBP_1.Text = dr("SBP_1")
            If Not IsDBNull(dr("DBP_1")) Then txtDBP_1.Text = dr("DBP_1")
            If Not IsDBNull(dr("SBP_2")) Then txtSBP_2.Text = dr("SBP_2")
            If Not IsDBNull(dr("DBP_2")) Then txtDBP_2.Text = dr("DBP_2")
            If Not IsDBNull(dr("BSLEVEL")) Then txtBSLEVEL.Text = dr("BSLEVEL")
            If Not IsDBNull(dr("BSTEST")) Then
                txtBSTEST.Text = dr("BSTEST")
                cboBSTEST.SelectedValue = txtBSTEST.Text
            End If
            If Not IsDBNull(dr("CVDFAMILY")) Then lblCVD_Family.Text = dr("CVDFAMILY")
            If Not IsDBNull(dr("CVDSELF")) Then lblCVD_Self.Text = dr("CVDSELF")
            If Not IsDBNull(dr("PROVIDER")) Then
                txtPROVIDER.Text = dr("PROVIDER")
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If
            ' tmpUPDATE records whether this visit already has a screening row (True) or is new
            ' (False).
            tmpUPDATE = True
        Else
            ' In the new-visit branch only body measures, blood pressures and provider are
            ' prefilled; smoking, drinking, family history and sugar stay empty.
            txtWEIGHT.Text = sWEIGHT
            txtHEIGHT.Text = sHEIGHT
            txtWAIST_CM.Text = sWAIST_CM
            txtSBP_1.Text = sSBP
            txtDBP_1.Text = sDBP
            txtSBP_2.Text = sSBP2
            txtDBP_2.Text = sDBP2
            txtPROVIDER.Text = sPROVIDER
            cboPROVIDER.SelectedValue = sPROVIDER
            tmpUPDATE = False
        End If
        ' The person's latest cholesterol, triglyceride, LDL and HDL results (l_lab_report rows 10, 9, 12 and 11, as
        ' frmService's lab slip reads them), which the CVD score reads; 0 where none is on file.
        For Each lab As Object() In {New Object() {lblTC, "10"}, New Object() {lblTG, "9"}, New Object() {lblLDL, "12"}, New Object() {lblHDL, "11"}}
            ' The parameterised query takes the newest m_labfu row by DATE_SERV for this person
            ' and report row.
            Dim r As DataTable = DialogQuery("SELECT LABRESULT FROM m_labfu B JOIN l_lab_report C ON(B.LAB_CODE = C.LAB_CODE) WHERE B.STATUS_AF <> '8' AND B.PID = @p0 AND C.ROWID = @p1 ORDER BY B.DATE_SERV DESC LIMIT 1", pPID, lab(1))
            ' Val keeps only the leading number of the result text. For example, "212 mg/dl"
            ' becomes "212", and text that does not start with a digit becomes "0".
            CType(lab(0), Label).Text = If(r.Rows.Count > 0, CStr(Val(r.Rows(0)(0).ToString)), "0")
        Next
        ' Showdata runs after CheckData, and focus moves to the smoking field last, where entry
        ' begins.
        CheckData()
        Showdata()
        txtSMOKE.Select()
    End Sub

    ''' <summary>
    ''' Lists every screening of the person, newest first.
    ''' </summary>
    Private Sub Showdata()
        ' When nothing matches, the list is emptied instead of calling DisplayData, so a previous
        ' person's rows do not linger.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreen", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

#Region "CVD"
    ''' <summary>
    ''' Each option click writes the code into its label and recomputes the grade at once.
    ''' </summary>
    Private Sub optCVD_Family1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Family1.Click
        lblCVD_Family.Text = "1"
        CheckCVD()
    End Sub
    Private Sub optCVD_FamilyY2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Family2.Click
        lblCVD_Family.Text = "2"
        CheckCVD()
    End Sub
    Private Sub lblCVD_Self_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lblCVD_Self.KeyDown
        Try
            ' Only Enter triggers the check, and the text must be exactly "1" or "2"; an invalid
            ' entry shows the error and skips the recalculation.
            If e.KeyCode = Keys.Return Then
                Dim tmpArr(1) As String
                tmpArr(0) = "1"
                tmpArr(1) = "2"
                If Array.IndexOf(tmpArr, lblCVD_Self.Text) = -1 Then
                    MessageBox.Show("บันทึกประวัติโรคหัวใจในครอบครัวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                CheckCVD()
                lblCVD_Self.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lblCVD_Self_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCVD_Self.Leave
        ' A blank field, or one holding only underscore placeholders, is left unchecked, so
        ' tabbing past an empty entry raises no message.
        If lblCVD_Self.Text.Replace("_", "") = "" Then Return
        Dim tmpArr(1) As String
        tmpArr(0) = "1"
        tmpArr(1) = "2"
        If Array.IndexOf(tmpArr, lblCVD_Self.Text) = -1 Then
            MessageBox.Show("บันทึกประวัติโรคหัวใจในครอบครัวไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Sub optCVD_Self1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Self1.Click
        lblCVD_Self.Text = "1"
        CheckCVD()
    End Sub
    Private Sub optCVD_SelfY2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCVD_Self2.Click
        lblCVD_Self.Text = "2"
        CheckCVD()
    End Sub
    ''' <summary>
    ''' tmpScore is rebuilt from zero on every call, one point per factor, giving 0 to 7. CheckCVD
    ''' reads text boxes and lab labels directly, so they must hold numbers when it runs.
    ''' </summary>
    Private Sub CheckCVD()
        tmpScore = 0
        ' Smoking codes 2, 3 and 4 score; code 1 or anything else adds nothing.
        If (txtSMOKE.Text = "2" Or txtSMOKE.Text = "3" Or txtSMOKE.Text = "4") Then
            tmpScore += 1
        End If
        ' The two readings are averaged with "/", which is floating-point division. For example,
        ' SBP 125 and 130 gives 127.5, below 130, so that systolic pair alone adds no point.
        If (CInt(txtSBP_1.Text) + CInt(txtSBP_2.Text)) / 2 >= 130 Or (CInt(txtDBP_1.Text) + CInt(txtDBP_2.Text)) / 2 >= 85 Then
            tmpScore += 1
        End If
        ' A blank sugar level is skipped instead of counted; 100 or more adds a point.
        If txtBSLEVEL.Text <> "" Then
            If CInt(txtBSLEVEL.Text) >= 100 Then
                tmpScore += 1
            End If
        End If
        ' Any single lipid outside its limit adds one point, and several together still add only
        ' one.
        If CInt(lblTC.Text) > 280 Or CInt(lblTG.Text) > 150 Or CInt(lblLDL.Text) > 100 Or CInt(lblHDL.Text) < 40 Then
            tmpScore += 1
        End If
        ' Waist is compared with half the height. For example, waist 85 and height 171 gives 85
        ' against 85.5, so no point; waist 90 and height 170 scores.
        If CInt(txtWAIST_CM.Text) > (CInt(txtHEIGHT.Text) / 2) Then
            tmpScore += 1
        End If
        ' Only "1" counts for family history and for own history; "2" or blank adds nothing.
        If lblCVD_Family.Text = "1" Then
            tmpScore += 1
        End If
        If lblCVD_Self.Text = "1" Then
            tmpScore += 1
        End If
        ' The score maps to a grade: 0–2 is yellow, 3–4 is orange, and 5 or more is IndianRed.
        If tmpScore <= 2 Then
            Me.Label36.Text = "เสี่ยง"
            Me.Panel8.BackColor = Color.Yellow
        ElseIf tmpScore >= 3 And tmpScore <= 4 Then
            Me.Label36.Text = "เสี่ยงสูง"
            Me.Panel8.BackColor = Color.Orange
        ElseIf tmpScore >= 5 Then
            Me.Label36.Text = "เสี่ยงสูงมาก"
            Me.Panel8.BackColor = Color.IndianRed
        End If
    End Sub
#End Region
#Region "Smoke"
    Private Sub cboSMOKE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSMOKE.SelectionChangeCommitted
        lblSMOKE.Text = CStr(cboSMOKE.SelectedValue)
        ' Choosing code 1B52 also ticks optSMOKE1 so the option matches the combo.
        If lblSMOKE.Text = "1B52" Then
            optSMOKE1.Checked = True
        End If

    End Sub
    Private Sub cboAlcohol_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlcohol.SelectionChangeCommitted
        lblAlcohol.Text = CStr(cboAlcohol.SelectedValue)
        ' Code 1B600 ticks optALCOHOL1, clears lblAlcohol2 and disables the second alcohol combo.
        ' Any other code turns that combo back on but leaves its label as it was.
        If lblAlcohol.Text = "1B600" Then
            optALCOHOL1.Checked = True
            lblAlcohol2.Text = ""
            cboAlcohol2.Enabled = False
        Else
            cboAlcohol2.Enabled = True
        End If
    End Sub
    Private Sub cboAlcohol2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAlcohol2.SelectionChangeCommitted
        lblAlcohol2.Text = CStr(cboAlcohol2.SelectedValue)
    End Sub
    ''' <summary>
    ''' The second smoking combo only records its value; it neither sets options nor enables other
    ''' controls.
    ''' </summary>
    Private Sub cboSmoke2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSmoke2.SelectionChangeCommitted
        lblSMOKE2.Text = CStr(cboSmoke2.SelectedValue)
    End Sub
#End Region
End Class
