' Prepares the surveillance entry form and flags error records. On load it sets the ICD language
' flags, builds the column layouts of three list views, and binds the province, complication and
' provider combo boxes from lookup tables. It then focuses a search box, disables Delete and Save,
' and runs CheckError. The load step and the key handler both read shared settings such as
' vICD10TH, vPSEARCH and sPROVIDER. Escape hides the two popup lists, ListView5 and ListView2.
Imports ThaiIDCard
Imports Microsoft.Reporting.WinForms
Imports ICSharpCode.SharpZipLib.Zip



Imports DPUruNet
Imports WebCam_Capture
Imports ZipForge2003


Partial Public Class frmSurvillancePP
    Inherits System.Windows.Forms.Form

    ''--กดปุ่ม Keyboard
    Private Sub frmSurvillancePP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only Escape is handled: it hides whichever popup list is open, and every other key does
        ' nothing here.
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If
                If ListView2.Visible = True Then
                    ListView2.Visible = False
                End If
        End Select
    End Sub

    Private Sub frmSurvillancePP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblErrorCode.Text = ""
        ''--เปลี่ยน ICD รองรับไทย
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If
        ListView2.Visible = False
        ListView5.Visible = False

        picPdx.Visible = False

        With ListView1
            ' A zero-width ROWID column keeps each row's key in the item without showing it.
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

        With ListView2
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)


        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            ' Both description columns are always added, but only one gets width 450 and the other
            ' width 0, so the vICD10TH setting decides which description is visible.
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
            ' The sex and age limit columns have zero width, so they carry data for each code
            ' without taking screen space.
            .Columns.Add("เพศ ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 0, HorizontalAlignment.Center)

        End With

        ListView5.View = View.Details
        ListView5.GridLines = True

        With cboCHANGWAT ''--AUTOCOMPLETE จังหวัด
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", "l_catm", "GROUP BY PROVINCE_ID,PROVINCE_NAME ")
            ' The combo is bound only when the query returns rows; on an empty result it stays
            ' unbound with no selection.
            If ds.Tables(0).Rows.Count > 0 Then
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVINCE_NAME"
                .ValueMember = "PROVINCE_ID"
                .SelectedIndex = 0
            End If

        End With

        With cboCOMPLICATION ''--AUTOCOMPLETE Complications
            ' The display text is the trimmed code, then " = ", then the name, so the user sees
            ' code and meaning together while the value stays the plain code.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(CODE_NEW),' = ',NAMECOM) AS NAMECOM,CODE_NEW", "l_surveillance_comp", " WHERE STATUS = '1' ORDER BY CODE_NEW")
            If ds.Tables(0).Rows.Count > 0 Then
                .DataSource = ds.Tables(0)
                .DisplayMember = "NAMECOM"
                .ValueMember = "CODE_NEW"
                .SelectedIndex = 0
            End If

        End With


        ' When no provider was already chosen, the default provider ID is used.
        If sPROVIDER = "" Then sPROVIDER = vPROVIDER_ID


        With cboPROVIDER ''--AUTOCOMPLETE
            ' The LEFT JOIN with IFNULL keeps providers that have no matching prename. For
            ' example, provider P1 named A B with no prename is shown as "P1 : A B".
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
            If ds.Tables(0).Rows.Count > 0 Then
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = sPROVIDER

            End If

        End With
        txtPROVIDER.Text = sPROVIDER

        ' A vPSEARCH value from "1" to "4" picks which search box gets focus; any other value
        ' leaves focus unchanged.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If


        ' Delete and Save start disabled.
        cmdDel.Enabled = False
        cmdSave.Enabled = False

        ''--CheckError
        Call CheckError()


    End Sub


#Region "Check Error"
    Private Sub CheckError()
        ' Any m_surveillance row with STATUS_AF '0' makes the data-error button visible; if there
        ' are none, the button is hidden.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_surveillance  ", "WHERE  STATUS_AF = '0' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdDataError.Visible = True
        Else
            cmdDataError.Visible = False
        End If

    End Sub


#End Region


End Class
