' Fills the screening edit form when it opens, in one of two modes chosen by whether nROWID is
' empty. First it binds the provider and blood-sugar-test combo boxes to active lookup rows. If
' nROWID is set, it loads that m_ncdscreen row into the text boxes, enables Delete and sets
' tmpUPDATE. If nROWID is empty, it seeds a new entry with the service date, screening place,
' service place and provider taken from values set outside this handler. Both paths end by calling
' CheckData on the values now in the form.
Imports System.Data.OleDb
Imports System.IO.File
Imports System.Drawing.Imaging
Imports FenvaTro.ClsBusiness
Partial Public Class frmNcdScreenPPEdit
    Inherits System.Windows.Forms.Form

    Public WithEvents Label86 As System.Windows.Forms.Label

    Private Sub frmNcdScreenPPEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblErrorCode.Text = ""
        cmdDel.Enabled = False
        Me.Text = "บันทึกข้อมูลการคัดกรองเบาหวาน ความดันฯ : " & nNAME & " อายุ " & nAGE
        Dim ds As DataSet

        ' Only providers with STATUS '1' are listed, shown as "PROVIDER : prefix name surname".
        ' IFNULL keeps a missing prefix from turning the whole MySQL CONCAT result into NULL.
        ds = lc_business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                                      "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")

        ' The combo is bound only when rows come back, so with no active providers it stays
        ' unbound and setting SelectedValue later has nothing to match.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' This preselects the default provider; an edit record's own PROVIDER overrides it
                ' further down.
                .SelectedValue = sPROVIDER
            End With
        End If
        txtPROVIDER.Text = sPROVIDER
        ds = lc_business.SELECT_TABLE("BSTEST_CODE,CONCAT(BSTEST_CODE,' : ',BSTEST_DESC) AS BSTEST_DESC", _
                                      "l_bstest", " WHERE STATUS = '1' ORDER BY BSTEST_CODE")

        If ds.Tables(0).Rows.Count > 0 Then
            With cboBSTEST
                .DataSource = ds.Tables(0)
                .DisplayMember = "BSTEST_DESC"
                .ValueMember = "BSTEST_CODE"
                ' A new entry defaults to the first test type, ordered by code.
                .SelectedIndex = 0
            End With
        End If

        If nROWID <> "" Then
            ' nROWID goes through SqlText before it is quoted into the WHERE clause.
            ds = lc_business.SELECT_TABLE("*", "m_ncdscreen", " WHERE ROWID = '" & SqlText(nROWID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                cmdDel.Enabled = True
                If Not IsDBNull(ds.Tables(0).Rows(0)("DATE_SERV")) Then
                    If ds.Tables(0).Rows(0)("DATE_SERV") <> "" Then
                        ' DATE_SERV is stored as yyyyMMdd, and 543 is added to the year for
                        ' display. For example, "20240315" becomes 2567 & "0315", which displays
                        ' as "15/03/2567". tmpDATESERV keeps the stored string unchanged.
                        txtDATE_SERV.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                        tmpDATESERV = CType(ds.Tables(0).Rows(0)("DATE_SERV"), String)
                    End If

                End If

                If Not IsDBNull(ds.Tables(0).Rows(0)("SERVPLACE")) Then
                    txtSERVPLACE.Text = CType(ds.Tables(0).Rows(0)("SERVPLACE"), String)
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0)("SMOKE")) Then
                    txtSMOKE.Text = CType(ds.Tables(0).Rows(0)("SMOKE"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("ALCOHOL")) Then
                    txtALCOHOL.Text = CType(ds.Tables(0).Rows(0)("ALCOHOL"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("DMFAMILY")) Then
                    txtDMFAMILY.Text = CType(ds.Tables(0).Rows(0)("DMFAMILY"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("HTFAMILY")) Then
                    txtHTFAMILY.Text = CType(ds.Tables(0).Rows(0)("HTFAMILY"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("WEIGHT")) Then
                    txtWEIGHT.Text = CType(ds.Tables(0).Rows(0)("WEIGHT"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("HEIGHT")) Then
                    txtHEIGHT.Text = CType(ds.Tables(0).Rows(0)("HEIGHT"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("WAIST_CM")) Then
                    txtWAIST_CM.Text = CType(ds.Tables(0).Rows(0)("WAIST_CM"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("SBP_1")) Then
                    txtSBP_1.Text = CType(ds.Tables(0).Rows(0)("SBP_1"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("DBP_1")) Then
                    txtDBP_1.Text = CType(ds.Tables(0).Rows(0)("DBP_1"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("SBP_2")) Then
                    txtSBP_2.Text = CType(ds.Tables(0).Rows(0)("SBP_2"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("DBP_2")) Then
                    txtDBP_2.Text = CType(ds.Tables(0).Rows(0)("DBP_2"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("BSLEVEL")) Then
                    txtBSLEVEL.Text = CType(ds.Tables(0).Rows(0)("BSLEVEL"), String)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("BSTEST")) Then
                    ' The text box gets the stored code first, and the combo is then pointed at
                    ' it, so both show the same test type.
                    txtBSTEST.Text = CType(ds.Tables(0).Rows(0)("BSTEST"), String)
                    cboBSTEST.SelectedValue = txtBSTEST.Text
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("PROVIDER")) Then
                    txtPROVIDER.Text = CType(ds.Tables(0).Rows(0)("PROVIDER"), String)
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("CODE_ID")) Then
                    ' The stored CODE_ID is shown in lblErrorCode and handed to
                    ' LoadValidateResult.
                    lblErrorCode.Text = CType(ds.Tables(0).Rows(0)("CODE_ID"), String)
                    LoadValidateResult(lblErrorCode.Text)
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("SCREENPLACE")) Then
                    txtSCREENPLACE.Text = CType(ds.Tables(0).Rows(0)("SCREENPLACE"), String)
                    ' The screening place code is resolved to a hospital name for the label.
                    lblSCREENPLACE.Text = lc_business.SELECT_NAME_HOSPITAL(txtSCREENPLACE.Text)
                End If
                CheckData()
                ' tmpUPDATE is set only when the row was found. A nROWID with no matching row
                ' leaves it unset but still enables Save.
                tmpUPDATE = True

            End If
            cmdSave.Enabled = True
            txtDATE_SERV.Select()
            txtDATE_SERV.SelectAll()

        Else
            If nDATE_SERV = "" Then
                ' MySQL_Sysdate is read as yyyyMMddHHmmss. The two substrings rejoin its first 14
                ' characters, and only the day, month and year are shown. Unlike the edit path, no
                ' 543 is added to the year.
                txtDATE_SERV.Text = DateTime.ParseExact(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            Else
                txtDATE_SERV.Text = nDATE_SERV
            End If

            ' For a new record the screening place defaults to vHcode and the service place to
            ' nPLACE.
            txtSCREENPLACE.Text = vHcode
            lblSCREENPLACE.Text = lc_business.SELECT_NAME_HOSPITAL(txtSCREENPLACE.Text)
            txtSERVPLACE.Text = nPLACE
            txtDATE_SERV.Select()
            txtPROVIDER.Text = vPROVIDER_ID
            ' Both the provider text box and the combo take vPROVIDER_ID, overriding the sPROVIDER
            ' preselection made above.
            cboPROVIDER.SelectedValue = vPROVIDER_ID
            CheckData()
        End If

    End Sub

End Class
