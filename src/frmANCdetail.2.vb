' Sets up a detail form for one person's visit records: on load it builds the list view's columns
' and fills the provider combo from active rows of m_provider. It then picks the provider from
' sPROVIDER or vPROVIDER_ID and sets the date and GA boxes from ancDATE and sGA. Button states
' depend on whether sSEQ is set. Finally CheckNumSon and ShowData run, in that order, querying
' n_anc by pPID and sGRAVIDA while skipping rows whose STATUS_AF is 8.
Partial Public Class frmANCdetail
    Inherits System.Windows.Forms.Form

    Private Sub frmANCdetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only Add survives this setting, because both sSEQ branches below reassign all three
        ' buttons.
        cmdSave.Enabled = False : cmdAdd.Enabled = True : cmdDel.Enabled = False
        '******************************************************************************************************************
        With ListView1
            ' The zero width hides ROW_ID while keeping it as the first column, where each item's
            ' own text goes.
            .Columns.Add("ROW_ID", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ครรภ์ที่", 80, HorizontalAlignment.Center)
            .Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
            .Columns.Add("ANC ช่วง", 80, HorizontalAlignment.Center)
            .Columns.Add("ลำดับทารก", 80, HorizontalAlignment.Center)

            .Columns.Add("เต้านม", 80, HorizontalAlignment.Center)
            .Columns.Add("หัวนม", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับมดลูก", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับมดลูก (ซม.)", 80, HorizontalAlignment.Center)

            .Columns.Add("ท่าเด็ก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนนำ", 80, HorizontalAlignment.Center)
            .Columns.Add("เสียงหัวใจเด็ก", 80, HorizontalAlignment.Center)
            .Columns.Add("อัตราการเต้น", 80, HorizontalAlignment.Center)
            .Columns.Add("การบวม", 80, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("สถานที่รับบริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
        End With
        ' Column headers and grid lines show only in Details view.
        ListView1.View = View.Details : ListView1.GridLines = True
        '***************************************************************************************************************************
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                                                     "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                                                     " WHERE A.STATUS = '1' ORDER BY NAME")
        ' The combo is bound only when the query returns rows; otherwise it keeps no data source.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                ' PROVIDER_NAME joins the code, " : ", prename, name and last name; IFNULL keeps a
                ' missing prename from turning the whole MySQL CONCAT into NULL.
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' This default is replaced straight after by the SelectedValue assignments below.
                .SelectedIndex = 0
            End With
        End If
        '**************************************************************************************************************************
        If sPROVIDER <> "" Then
            ' A non-empty sPROVIDER takes precedence over vPROVIDER_ID.
            txtPROVIDER.Text = sPROVIDER
            cboPROVIDER.SelectedValue = sPROVIDER
        Else
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If
        '***************************************************************************************************************************
        If sSEQ = "" Then
            ' With no sSEQ all three buttons are disabled; with one set, only Add is enabled.
            cmdAdd.Enabled = False : cmdDel.Enabled = False : cmdSave.Enabled = False

            txtDATE_SERV.Text = ancDATE
            txtGA.Text = sGA
        Else
            cmdAdd.Enabled = True : cmdDel.Enabled = False : cmdSave.Enabled = False

            txtDATE_SERV.Text = ancDATE
            txtGA.Text = sGA
        End If
        '*******************************************************************************************************************************
        CheckNumSon() : ShowData()
        txtBreast.Select()
    End Sub

#Region "Function"

    ''' <summary>
    ''' The option is chosen only by whether any matching n_anc row exists; the PREGTYPE value is
    ''' never read.
    ''' </summary>
    Private Sub CheckNumSon()
        Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PREGTYPE", " n_anc ", " WHERE PID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' AND GRAVIDA = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(sGRAVIDA) & "'  ")
        If ds2.Tables(0).Rows.Count > 0 Then
            optPregtype2.Checked = True
        Else
            optPregtype1.Checked = True
        End If
    End Sub

    Private Sub ShowData()
        ' Rows come newest first; Numson's numeric value is put in unescaped, while the string
        ' values go through EscapeString.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_anc ", " WHERE PID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' AND GRAVIDA = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(sGRAVIDA) & "'  AND NUMSON = '" & Numson.Value.ToString & "' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ' An empty result clears any earlier rows rather than leaving them shown.
            ListView1.Items.Clear()
        End If
    End Sub
#End Region  'Function
End Class
