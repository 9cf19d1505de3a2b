' Prepares the appointment form when it loads. It disables the delete, save and print buttons and
' sets the two ICD-10 language flags from vICD10TH. It then defines the columns of four list views
' and fills the provider combo from the database. Date, appointment type and diagnosis are
' pre-filled from shared values before ShowData and SearchDrugDose run. Pressing Escape while
' ListView5 is showing hides it.
Partial Public Class frmAppointment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape only hides ListView5 when it is visible; any other key, or Escape with the list
    ''' hidden, does nothing here.
    ''' </summary>
    Private Sub frmAppointment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape 'ESC
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                    Return
                End If
        End Select
    End Sub

    Private Sub frmAppointment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdDelData.Enabled = False
        cmdSave.Enabled = False
        cmdPrintDrug.Enabled = False

        ' icdTHAI and icdTHAI2 are always opposites: vICD10TH "1" gives "1"/"0", and any other
        ' value gives "0"/"1". icdTHAI is later passed to SELECT_NAME_ICD10.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If
        picPdx.Visible = False

        ' Zero-width columns are hidden but still hold per-row values such as REMARK, DATE_SERV,
        ' ROWID and DX, so they can be read back by column index.
        With ListView1
            .Columns.Add("กิจกรรมที่นัด", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีนัด", 120, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรมที่นัด", 250, HorizontalAlignment.Left)
            .Columns.Add("โรคที่นัดมาตรวจ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้นัด", 120, HorizontalAlignment.Center)
            .Columns.Add("REMARK", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DX", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ListView5.Visible = False
        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            ' Of the two description columns, the same vICD10TH test shows one at 450 pixels and
            ' hides the other at width 0.
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
            .Columns.Add("เพศ ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 0, HorizontalAlignment.Center)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True

        Dim ds As DataSet
        ' Only providers with STATUS '1' are listed, sorted by name. IFNULL keeps the display text
        ' intact when the left join finds no prename.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' With no rows the combo stays unbound, but txtPROVIDER still receives sPROVIDER.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = sPROVIDER
            End With
        End If
        txtPROVIDER.Text = sPROVIDER

        ' Each preset value is applied only when it is non-empty; an empty string leaves that
        ' field unchanged.
        If apAPDATE <> "" Then
            txtDATE_SERV.Text = apAPDATE
        End If

        If apAPTYPE <> "" Then
            txtAPTYPE.Text = apAPTYPE
            lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
        End If

        If apDIAG <> "" Then
            txtPDx.Text = apDIAG
            txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
        End If

        ' ShowData and SearchDrugDose run before ListView2 and ListView3 get their columns below.
        ShowData()
        SearchDrugDose()
        txtDATE_SERV.Select()

        With ListView2
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("กิจกรรมที่นัด", 100, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("กิจกรรมที่นัด", 170, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True


    End Sub

End Class
