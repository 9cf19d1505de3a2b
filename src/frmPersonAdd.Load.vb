Partial Public Class frmPersonAdd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the lists from their lookup tables, sets up the allergy and children lists, then
    ''' shows the person in pPID, or starts a new person (with the ID number in vCID, if a caller
    ''' typed one) when pPID is empty.
    ''' </summary>
    Private Sub frmPersonAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblUpdate.Text = ""
        lblCIDError.Visible = False
        ListView8.Visible = False

        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยาที่แพ้", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทการวินิจฉัย", 200, HorizontalAlignment.Left)
            .Columns.Add("ความรุนแรง", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่ให้ข้อมูล", 150, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่ให้ข้อมูล", 250, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView8
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 350, HorizontalAlignment.Left)
            .Columns.Add("UNIT_PACKAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
        End With
        ListView8.View = View.Details
        ListView8.GridLines = True

        With ListView3
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("เลขที่บัตรประชาชน", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 300, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ' Each list is bound to its lookup table with the code as its value, so the checks can
        ' select an entry by assigning the typed code to SelectedValue.
        BindList(cboPrename, ClsBusiness.Lc_Business.SELECT_PRENAME(""), "PRENAME", "PRENAME_CODE")
        BindList(cboOCCUPATION_NEW, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TRIM(OCCUPATION_DESC),' : ',OCCUPATION_CODE) AS OCCUPATION_DESC,OCCUPATION_CODE", " l_occupation", "ORDER BY OCCUPATION_DESC"), "OCCUPATION_DESC", "OCCUPATION_CODE")
        BindList(cboOCCUPATION_OLD, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(OCCUPATION_CODE,' : ',OCCUPATION_DESC) AS OCCUPATION_DESC,OCCUPATION_CODE", "l_occupation_old", "ORDER BY OCCUPATION_CODE"), "OCCUPATION_DESC", "OCCUPATION_CODE")
        BindList(cboRELIGION, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(RELIGION_CODE,' : ',RELIGION_DESC) AS RELIGION_DESC,RELIGION_CODE", "l_religion", ""), "RELIGION_DESC", "RELIGION_CODE")
        BindList(cboEDUCATION, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(EDUCATION_CODE,' : ',EDUCATION_DESC) AS EDUCATION_DESC,EDUCATION_CODE", "l_education", ""), "EDUCATION_DESC", "EDUCATION_CODE")
        BindList(cboNATION, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(NATION_CODE,' : ',NATION_DESC) AS NATION_DESC,NATION_CODE", "l_nation", ""), "NATION_DESC", "NATION_CODE")
        ' Race codes are nationality codes, as CheckDATA checks them with CheckNATION.
        BindList(cboRACE, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(NATION_CODE,' : ',NATION_DESC) AS NATION_DESC,NATION_CODE", "l_nation", ""), "NATION_DESC", "NATION_CODE")
        BindList(cboTYPEAREA, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TYPEAREA_CODE,' : ',TYPEAREA_DESC) AS TYPEAREA_DESC,TYPEAREA_CODE", "l_typearea", ""), "TYPEAREA_DESC", "TYPEAREA_CODE")
        BindList(cboVSTATUS, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(VSTATUS_CODE,' : ',VSTATUS_DESC) AS VSTATUS_DESC,VSTATUS_CODE", "l_vstatus", ""), "VSTATUS_DESC", "VSTATUS_CODE")
        BindList(cboTYPEDX, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(TYPEDX_CODE,' = ',TYPEDX_DESC) AS TYPEDX_DESC,TYPEDX_CODE", "l_typedx", " ORDER BY TYPEDX_CODE"), "TYPEDX_DESC", "TYPEDX_CODE")
        BindList(cboALEVEL, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(ALEVEL_CODE,' = ',ALEVEL_DESC) AS ALEVEL_DESC,ALEVEL_CODE", "l_alevel", " ORDER BY ALEVEL_CODE"), "ALEVEL_DESC", "ALEVEL_CODE")
        BindList(cboSYMPTOM, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(SYMPTOM_CODE,' = ',SYMPTOM_DESC) AS SYMPTOM_DESC,SYMPTOM_CODE", "l_symptom", " ORDER BY SYMPTOM_CODE+0"), "SYMPTOM_DESC", "SYMPTOM_CODE")
        BindList(cboINSTYPE_NEW, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", "l_instype_new", ""), "INSTYPE_DESC", "INSTYPE_CODE")
        BindList(cboINSTYPE_OLD, ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(INSTYPE_CODE,' = ',INSTYPE_DESC) AS INSTYPE_DESC,INSTYPE_CODE", "l_instype_old", ""), "INSTYPE_DESC", "INSTYPE_CODE")
        ' The death and allergy tabs each name the provider who recorded them.
        Dim providers As String = "PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME"
        Dim providerTable As String = "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)"
        BindList(cboPROVIDER, ClsBusiness.Lc_Business.SELECT_TABLE(providers, providerTable, " WHERE A.STATUS = '1' ORDER BY NAME"), "PROVIDER_NAME", "PROVIDER")
        BindList(cboProvider2, ClsBusiness.Lc_Business.SELECT_TABLE(providers, providerTable, " WHERE A.STATUS = '1' ORDER BY NAME"), "PROVIDER_NAME", "PROVIDER")
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
            txtProvider2.Text = vPROVIDER_ID
            cboProvider2.SelectedValue = vPROVIDER_ID
        Else
            ' A user linked to no provider starts on the provider the lists show, as a pick in them fills the boxes.
            txtPROVIDER.Text = cboPROVIDER.SelectedValue
            txtProvider2.Text = cboProvider2.SelectedValue
        End If

        ' A new allergy is dated today (Buddhist year, as the box shows it).
        txtDATERECORD.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

        If pPID <> "" Then
            SearchPerson()
        Else
            tmpAdd = True
            txtCID.Text = vCID
            chkNoCID.Enabled = True
            CheckDATA()
        End If
        ' The MyData connection test runs from the timer, after the form is up.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Binds a list to a lookup table and selects its first entry; an empty table leaves the list
    ''' as the designer made it.
    ''' </summary>
    Private Sub BindList(ByVal cbo As ComboBox, ByVal ds As DataSet, ByVal display As String, ByVal value As String)
        If ds.Tables(0).Rows.Count > 0 Then
            With cbo
                .DataSource = ds.Tables(0)
                .DisplayMember = display
                .ValueMember = value
                .SelectedIndex = 0
            End With
        End If
    End Sub

End Class
