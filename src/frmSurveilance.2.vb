' Runs the keyboard and load behaviour of a surveillance-record form for the person in pPID. On
' load it sets up the two list views and fills the province, complication, provider and school
' combo boxes through SELECT_TABLE. When sDIAGCODE is supplied, it also fills the diagnosis, 506,
' syndrome and service-date labels before calling CheckData and chkNation. It then enables address
' check boxes from the person's TYPEAREA and ends by calling ShowData to list existing records.
' Shared values such as pPID, sDIAGCODE, sDATE_SERV, sPROVIDER and vICD10TH must already be set
' when the form loads.
Imports ClsBusiness.Lc_Business
Imports ClsBusiness.M_Business
Imports ClsBusiness.S_Business
Imports ClsBusiness.P_Business
Imports ClsBusiness.L_Business
Imports ClsBusiness.ThaiNationalIDCard
Imports System.Data.SqlClient
Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape only hides the two-column list ListView5 when it is showing; other keys have no
    ''' effect here.
    ''' </summary>
    Private Sub frmSurveilance_KeyDown(ByVal sender As Object, _
ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If
        End Select
    End Sub

    Private Sub frmSurveilance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmd506.Enabled = False
        cboSchool.Enabled = False
        cboClass.Enabled = False

        Dim dsCHANGWAT As DataSet
        Dim dsCOMPLICATION As DataSet
        Dim dsPROVIDER As DataSet
        Dim dsTYPEAREA As DataSet
        Dim dsSCHOOL As DataSet

        ' Saving stays disabled without a person ID; the diagnosis check further down also
        ' disables it when sDIAGCODE is empty.
        If pPID = "" Then
            cmdSAVE.Enabled = False
        End If
        cmdPrintDrug.Enabled = False
        ' ตัวแปรเก็บค่าระบบ ICD-10 เป็นของโรคติดต่อ NCD

        If vICD10TH = "1" Then
            ' icdTHAI and icdTHAI2 are always set to opposite values; icdTHAI is what
            ' SELECT_NAME_ICD10 receives for the diagnosis description below.
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If

        ListView5.Visible = False
        With ListView1
            ' A width of 0 hides the ROWID column while each row still carries its value.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 100, HorizontalAlignment.Center)
            .Columns.Add("506", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่ป่วย", 120, HorizontalAlignment.Center)
            .Columns.Add("สภาพผู้ป่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView5
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True
        dsCHANGWAT = SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", "l_catm", "GROUP BY PROVINCE_ID,PROVINCE_NAME ")
        If dsCHANGWAT.Tables(0).Rows.Count > 0 Then
            With cboCHANGWAT
                .DataSource = dsCHANGWAT.Tables(0)
                .DisplayMember = "PROVINCE_NAME"
                .ValueMember = "PROVINCE_ID"
                .SelectedIndex = 0
            End With
        End If
        ' The filter reads lblCODE506.Text as it stands at this point, before the diagnosis branch
        ' below assigns it from sDIAGCODE.
        dsCOMPLICATION = SELECT_TABLE("CONCAT(TRIM(CODE_NEW),' = ',NAMECOM) AS NAMECOM,CODE_NEW", "l_surveillance_comp", " WHERE STATUS = '1' AND CODE = '" & lblCODE506.Text & "' ORDER BY CODE_NEW")
        If dsCOMPLICATION.Tables(0).Rows.Count > 0 Then
            With cboCOMPLICATION
                .DataSource = dsCOMPLICATION.Tables(0)
                .DisplayMember = "NAMECOM"
                .ValueMember = "CODE_NEW"
                .SelectedIndex = 0
            End With
        End If
        ' sPROVIDER falls back to vPROVIDER_ID, and that one value both preselects cboPROVIDER and
        ' fills txtPROVIDER.
        If sPROVIDER = "" Then
            sPROVIDER = vPROVIDER_ID
        End If
        dsPROVIDER = SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsPROVIDER.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsPROVIDER.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = sPROVIDER
            End With
        End If
        txtPROVIDER.Text = sPROVIDER
        If sDIAGCODE <> "" Then
                lblDIAGCODE.Text = sDIAGCODE

                lblDIAGCODE_DESC.Text = SELECT_NAME_ICD10(sDIAGCODE, icdTHAI)
                lblCODE506.Text = SELECT_NAME_506(sDIAGCODE)
                lblSYNDROME.Text = SELECT_NAME_SYNDROME_CODE(sDIAGCODE)
                lblSYNDROME_DESC.Text = SELECT_NAME_SYNDROME_NAME(lblSYNDROME.Text)
                lblDATE_SAVE.Text = sDATE_SERV
                ' Subtracting 543 years turns a Buddhist-era year into a Gregorian one, e.g. a
                ' service date of 5 March 2567 yields the string 20240305.
                lblDateServ.Text = CDate(sDATE_SERV).AddYears(-543).ToString("yyyyMMdd")
            CheckData()         'ตรวจสอบว่าเคยบันทึกข้อมูลหรือไม่
            chkNation()         'ตรวจสอบสัญชาติ
            ' chkNation sets chkNationResult, which decides whether the race label and controls
            ' are shown; the else branch repeats the same logic.
            If chkNationResult Then
                Label10.Visible = True
                txtRace1.Visible = True
                cboRace1.Visible = True
            Else
                Label10.Visible = False
                txtRace1.Visible = False
                cboRace1.Visible = False
            End If

        Else
            cmdSAVE.Enabled = False
            chkNation()         'ตรวจสอบสัญชาติ
            If chkNationResult Then
                Label10.Visible = True
                txtRace1.Visible = True
                cboRace1.Visible = True
            Else
                Label10.Visible = False
                txtRace1.Visible = False
                cboRace1.Visible = False
            End If
        End If

        ' Each TYPEAREA code from 1 to 5 enables its own mix of check boxes, with 1 and 2 giving
        ' the same result; any other value or a missing person row leaves them unchanged.
        dsTYPEAREA = SELECT_TABLE("TYPEAREA", "m_person", " WHERE PID = '" & pPID & "'")
        If dsTYPEAREA.Tables(0).Rows.Count > 0 Then
            If dsTYPEAREA.Tables(0).Rows(0).Item("TYPEAREA") = "1" Then
                chkHome.Enabled = True
                chkAddeess1.Enabled = False
                chkAddeess2.Enabled = False
            ElseIf dsTYPEAREA.Tables(0).Rows(0).Item("TYPEAREA") = "2" Then
                chkHome.Enabled = True
                chkAddeess1.Enabled = False
                chkAddeess2.Enabled = False
            ElseIf dsTYPEAREA.Tables(0).Rows(0).Item("TYPEAREA") = "3" Then
                chkHome.Enabled = True
                chkAddeess1.Enabled = False
                chkAddeess2.Enabled = True
            ElseIf dsTYPEAREA.Tables(0).Rows(0).Item("TYPEAREA") = "4" Then
                chkHome.Enabled = False
                chkAddeess1.Enabled = True
                chkAddeess2.Enabled = True
            ElseIf dsTYPEAREA.Tables(0).Rows(0).Item("TYPEAREA") = "5" Then
                chkHome.Enabled = True
                chkAddeess1.Enabled = True
                chkAddeess2.Enabled = False
            End If
        End If

        ' Each school value concatenates SCHOOL_TYPE and HID, so both together identify a school;
        ' the box stays disabled from the start of Load.
        dsSCHOOL = SELECT_TABLE("CONCAT(A.SCHOOL_TYPE,A.HID) SCHOOL,SCHOOL_NAME", " n_school A LEFT JOIN n_school_class B ON(A.HID = B.HID AND A.SCHOOL_TYPE = B.SCHOOL_TYPE)", " GROUP BY A.HID,A.SCHOOL_TYPE ")
        If dsSCHOOL.Tables(0).Rows.Count > 0 Then
            With cboSchool
                .DataSource = dsSCHOOL.Tables(0)
                .DisplayMember = "SCHOOL_NAME"
                .ValueMember = "SCHOOL"
                .SelectedIndex = 0
            End With
        End If

        ShowData()

    End Sub
    Private Sub ShowData()
        ' Lists the person's records whose STATUS_AF is not '8', newest service date first; with
        ' no such rows the list is cleared instead of calling Displaydata.
        Dim ds As DataSet = SELECT_TABLE("*", "m_surveillance", " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            Displaydata(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

End Class
