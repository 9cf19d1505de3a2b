''' <summary>
''' Edits two address records for one person and either writes them to the m_address table or hands
''' them back through the ad-prefixed variables, which this class reads and writes but does not
''' declare. The first set uses controls without a suffix; the second set uses controls ending in 2
''' and the ad…2 variables. Load fills the lookup combos, copies the ad values into text boxes,
''' validates them and then loads the stored second address through Addresstype2. Each field's Enter
''' key and Leave event re-run CheckData or CheckData2, which colour the fields, set ChkData or
''' ChkData2, copy text back into the ad variables and cascade the province, AMPHUR and TAMBOL
''' combos. cmdAdd_Click reads those flags before AddAddress replaces the person's rows.
''' </summary>
Public Class frmAddress
    ''' <summary>
    ''' True only when the most recent CheckData run found every required first-set field
    ''' acceptable. cmdAdd_Click reads it without calling CheckData first, so it reflects the last
    ''' Enter or Leave event on a first-set field.
    ''' </summary>
    Dim ChkData As Boolean = True
    ''' <summary>
    ''' Second-set counterpart of ChkData, set by CheckData2. cmdAdd_Click re-runs CheckData2 before
    ''' reading it.
    ''' </summary>
    Dim ChkData2 As Boolean = True

    ''' <summary>
    ''' Fills the lookups, loads the first set from the ad variables, validates it, and only then
    ''' loads the stored second set. Load must run before any handler, because the cascade handlers
    ''' and CheckData set SelectedValue on combos that are bound here.
    ''' </summary>
    Private Sub frmAddress_Load( _
    ByVal sender As System.Object,  _
    ByVal e As System.EventArgs) Handles MyBase.Load
        ' pTypeArea "3" disables Panel1 and shows tab 0, "5" disables Panel2 and shows tab 1, and
        ' "1" disables both panels. Any other value leaves both panels enabled and the tab
        ' unchanged.
        If pTypeArea = "3" Then
            Panel1.Enabled = False
            TabControl1.SelectedIndex = 0
        ElseIf pTypeArea = "5" Then
            Panel2.Enabled = False
            TabControl1.SelectedIndex = 1
        ElseIf pTypeArea = "1" Then
            Panel2.Enabled = False
            Panel1.Enabled = False
        End If

        ' SELECT_TABLE is given a column list, a table and a trailing clause. The GROUP BY
        ' collapses the repeated province rows of l_catm to one row per PROVINCE_NAME.
        Dim Ds_Changwat As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", "l_catm", "GROUP BY PROVINCE_NAME ")
        If Ds_Changwat.Tables(0).Rows.Count > 0 Then
            ' The user sees PROVINCE_NAME while SelectedValue carries PROVINCE_ID, which is the
            ' code that CheckData compares with txtCHANGWAT.
            With cboCHANGWAT
                .DataSource = Ds_Changwat.Tables(0)
                .DisplayMember = "PROVINCE_NAME"
                .ValueMember = "PROVINCE_ID"
                ' Setting SelectedIndex to 0 needs at least one row, which the row-count guard
                ' above ensures. With no rows the combo stays unbound.
                .SelectedIndex = 0
            End With
        End If
        ' The second province combo gets its own DataSet. Two combos bound to one DataTable share
        ' a currency position, so picking in one would move the other.
        Dim Ds_Changwat2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", "l_catm", "GROUP BY PROVINCE_NAME ")
        If Ds_Changwat.Tables(0).Rows.Count > 0 Then
            With cboCHANGWAT2
                .DataSource = Ds_Changwat2.Tables(0)
                .DisplayMember = "PROVINCE_NAME"
                .ValueMember = "PROVINCE_ID"
                .SelectedIndex = 0
            End With
        End If
        ' CONCAT builds a display text of code, separator and description, for example code 4 with
        ' description X shows as "4 : X". The value member stays the bare HTYPE_CODE, and only
        ' rows whose STATUS is '1' are listed.
        Dim Ds_HouseType As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
        "HTYPE_CODE,CONCAT(HTYPE_CODE,' : ',HTYPE_DESC) AS HTYPE_DESC", _
        " l_housetype ", " WHERE STATUS = '1' ")
        If Ds_HouseType.Tables(0).Rows.Count > 0 Then
            With cboHOUSETYPE
                .DataSource = Ds_HouseType.Tables(0)
                .DisplayMember = "HTYPE_DESC"
                .ValueMember = "HTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' A separate DataSet for cboHOUSETYPE2 keeps its selection independent of cboHOUSETYPE,
        ' for the same reason as the province combos.
        Dim Ds_HouseType2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
        "HTYPE_CODE,CONCAT(HTYPE_CODE,' : ',HTYPE_DESC) AS HTYPE_DESC", _
        " l_housetype ", " WHERE STATUS = '1' ")
        If Ds_HouseType2.Tables(0).Rows.Count > 0 Then
            With cboHOUSETYPE2
                .DataSource = Ds_HouseType2.Tables(0)
                .DisplayMember = "HTYPE_DESC"
                .ValueMember = "HTYPE_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' The radio buttons follow the stored address type. Any value other than "1" or "2" leaves
        ' both unchecked.
        txtADDRESSTYPE.Text = adADDRESSTYPE
        If txtADDRESSTYPE.Text = "1" Then
            optADDRESSTYPE1.Checked = True
        ElseIf txtADDRESSTYPE.Text = "2" Then
            optADDRESSTYPE2.Checked = True
        End If

        ' The boxes must be filled before CheckData runs, because CheckData reads the boxes and
        ' writes their cleaned values back into the same ad variables.
        txtHOUSETYPE.Text = adHOUSETYPE
        txtHOUSE.Text = adHOUSENO
        txtHOUSE_ID.Text = adHOUSE_ID
        txtROOMNO.Text = adROOMNO
        txtCONDO.Text = adCONDO
        txtHOUSETYPE.Text = adHOUSETYPE
        txtSOISUB.Text = adSOISUB
        txtSOIMAIN.Text = adSOIMAIN
        txtROAD.Text = adROAD
        txtVILLANAME.Text = adVILLANAME
        txtVILLAGE.Text = adVILLAGE
        txtTAMBON.Text = adTAMBON
        txtAMPUR.Text = adAMPUR
        txtCHANGWAT.Text = adCHANGWAT
        txtTELEPHONE.Text = adTELEPHONE
        txtMOBILE.Text = adMOBILE
        txtEMAIL.Text = adEMAIL
        ' Besides colouring the fields, this reloads the AMPHUR and TAMBOL combos for the codes
        ' just loaded, so the cascade is consistent before the user edits anything.
        CheckData()

        ' The first-set boxes draw their suggestions from the same at_…2 tables as the second-set
        ' boxes, so both sets offer identical lists.
        AutoComplete("CONDO2", txtCONDO)
        AutoComplete("SOISUB2", txtSOISUB)
        AutoComplete("SOIMAIN2", txtSOIMAIN)
        AutoComplete("VILLANAME2", txtVILLANAME)
        AutoComplete("ROAD2", txtROAD)
        ' Runs last so that the stored second address overwrites whatever the ad…2 variables held.
        ' Its own CheckData2 call then colours the second set.
        Addresstype2()
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes so that a value can sit inside a quoted SQL literal.
    ''' For example O'Hara becomes O''Hara and a\b becomes a\\b. Nothing is returned unchanged
    ''' rather than turned into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Reads the person's type-2 row from m_address into the ad…2 variables and mirrors it into the
    ''' second-set boxes. Rows with STATUS_AF '8' are excluded.
    ''' </summary>
    Private Sub Addresstype2()
        ' The PID is passed through SqlText before being embedded, so a quote in pPID cannot end
        ' the literal early.
        Dim Ds_m_address As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_address", _
        "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' AND ADDRESSTYPE = '2' ")
        ' Only row 0 is used even if several rows match. When nothing matches, the second-set
        ' boxes and the ad…2 variables keep their previous contents.
        If Ds_m_address.Tables(0).Rows.Count > 0 Then
            ' Each column is null-checked before ToString. The address-line fields fall back to ""
            ' and VILLAGE through CHANGWAT fall back to Nothing. A TextBox shows Nothing as an
            ' empty string, so the boxes look the same either way.
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("ADDRESSTYPE")) Then
                adADDRESSTYPE2 = Ds_m_address.Tables(0).Rows(0)("ADDRESSTYPE").ToString
            Else : adADDRESSTYPE2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("HOUSETYPE")) Then
                ' Spaces and hyphens are stripped from the stored house type, so " 5-" becomes "5"
                ' before the Select Case below compares it.
                adHOUSETYPE2 = Ds_m_address.Tables(0).Rows(0)("HOUSETYPE").ToString.Replace(" ", "").Replace("-", "")
            Else : adHOUSETYPE2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("HOUSE_ID")) Then
                adHOUSE_ID2 = Ds_m_address.Tables(0).Rows(0)("HOUSE_ID").ToString
            Else : adHOUSE_ID2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("HOUSENO")) Then
                adHOUSENO2 = Ds_m_address.Tables(0).Rows(0)("HOUSENO").ToString
            Else : adHOUSENO2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("ROOMNO")) Then
                adROOMNO2 = Ds_m_address.Tables(0).Rows(0)("ROOMNO").ToString
            Else : adROOMNO2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("CONDO")) Then
                adCONDO2 = Ds_m_address.Tables(0).Rows(0)("CONDO").ToString
            Else : adCONDO2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("SOISUB")) Then
                adSOISUB2 = Ds_m_address.Tables(0).Rows(0)("SOISUB").ToString
            Else : adSOISUB2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("SOIMAIN")) Then
                adSOIMAIN2 = Ds_m_address.Tables(0).Rows(0)("SOIMAIN").ToString
            Else : adSOIMAIN2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("ROAD")) Then
                adROAD2 = Ds_m_address.Tables(0).Rows(0)("ROAD").ToString
            Else : adROAD2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("VILLANAME")) Then
                adVILLANAME2 = Ds_m_address.Tables(0).Rows(0)("VILLANAME").ToString
            Else : adVILLANAME2 = ""
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("VILLAGE")) Then
                adVILLAGE2 = Ds_m_address.Tables(0).Rows(0)("VILLAGE").ToString
            Else : adVILLAGE2 = Nothing
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("TAMBON")) Then
                adTAMBON2 = Ds_m_address.Tables(0).Rows(0)("TAMBON").ToString
            Else : adTAMBON2 = Nothing
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("AMPUR")) Then
                adAMPUR2 = Ds_m_address.Tables(0).Rows(0)("AMPUR").ToString
            Else : adAMPUR2 = Nothing
            End If
            If Not IsDBNull(Ds_m_address.Tables(0).Rows(0)("CHANGWAT")) Then
                adCHANGWAT2 = Ds_m_address.Tables(0).Rows(0)("CHANGWAT").ToString
            Else : adCHANGWAT2 = Nothing
            End If

            txtHOUSETYPE2.Text = adHOUSETYPE2
            ' The mapping is positional: codes "1" to "6" pick the same index, "8" picks 7 and "9"
            ' picks 8, while anything else, including "", picks 0. It matches only while the
            ' l_housetype query returns rows in that order. An index at or past the row count
            ' makes SelectedIndex throw ArgumentOutOfRangeException.
            Select Case adHOUSETYPE2
                Case "1" : cboHOUSETYPE2.SelectedIndex = 1
                Case "2" : cboHOUSETYPE2.SelectedIndex = 2
                Case "3" : cboHOUSETYPE2.SelectedIndex = 3
                Case "4" : cboHOUSETYPE2.SelectedIndex = 4
                Case "5" : cboHOUSETYPE2.SelectedIndex = 5
                Case "6" : cboHOUSETYPE2.SelectedIndex = 6
                Case "8" : cboHOUSETYPE2.SelectedIndex = 7
                Case "9" : cboHOUSETYPE2.SelectedIndex = 8
                Case Else : cboHOUSETYPE2.SelectedIndex = 0
            End Select
            ' The boxes are filled from the ad…2 variables before CheckData2, which reads the
            ' boxes back and overwrites those variables with the cleaned text.
            txtHOUSE2.Text = adHOUSENO2
            txtCONDO2.Text = adCONDO2
            txtSOISUB2.Text = adSOISUB2
            txtSOIMAIN2.Text = adSOIMAIN2
            txtROAD2.Text = adROAD2
            txtVILLANAME2.Text = adVILLANAME2
            txtVILLAGE2.Text = adVILLAGE2
            txtTAMBON2.Text = adTAMBON2
            txtAMPUR2.Text = adAMPUR2
            txtCHANGWAT2.Text = adCHANGWAT2
            CheckData2()

            ' The suggestion lists are attached only when a stored second address exists.
            ' Otherwise the second-set boxes get no custom autocomplete source from this method.
            AutoComplete("CONDO2", txtCONDO2)
            AutoComplete("SOISUB2", txtSOISUB2)
            AutoComplete("SOIMAIN2", txtSOIMAIN2)
            AutoComplete("VILLANAME2", txtVILLANAME2)
            AutoComplete("ROAD2", txtROAD2)
        End If

    End Sub
    ''' <summary>
    ''' The table name is built as "at_" plus the lower-cased key, so "CONDO2" reads at_condo2. Each
    ''' row's DATA_TEXT becomes one suggestion in the box's AutoCompleteCustomSource.
    ''' </summary>
    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As TextBox)
        strTable = "at_" & strTable.ToLower
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(strTable, "")
        ' The existing suggestions are cleared only when the table returned rows. An empty table
        ' leaves whatever the box already offered.
        If ds.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strTextBox.AutoCompleteCustomSource.Add(ds.Tables(0).Rows(i)("DATA_TEXT").ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Validates the first set. Each required field is checked in turn, failures are painted
    ''' LightPink and clear ChkData, and passes get the RGB (255,255,128) colour and copy their text
    ''' into the matching ad variable. Every field is always visited, so one failure does not stop
    ''' the others from being coloured.
    ''' </summary>
    Private Sub CheckData()
        ' The flag is reset first, because the checks below can only lower it, and a stale False
        ' would otherwise survive a corrected form.
        ChkData = True
        ' The house ID is stored with spaces and hyphens removed, for example "12-3 4" becomes
        ' "1234". It is not a required field.
        adHOUSE_ID = txtHOUSE_ID.Text.Replace(" ", "").Replace("-", "")


        ' In VB, comparing a String to Nothing with = is also true for "", so an empty box fails
        ' here.
        If txtCHANGWAT.Text = Nothing Then
            txtCHANGWAT.BackColor = Color.LightPink
            ChkData = False
        ElseIf CheckCHANGWat_ALL(txtCHANGWAT.Text) = False Then
            txtCHANGWAT.BackColor = Color.LightPink
            ChkData = False
        Else
            ' The byte casts only pass the literal 255, 255 and 128 through as integers to
            ' Color.FromArgb.
            txtCHANGWAT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            ' This keeps the province combo showing the typed code. Setting SelectedValue in code
            ' does not raise SelectionChangeCommitted, so it does not start the cascade again.
            cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
            adCHANGWAT = txtCHANGWAT.Text
        End If
        If txtAMPUR.Text = Nothing Then
            txtAMPUR.BackColor = Color.LightPink
            ChkData = False
        ElseIf CheckAMPUR_ALL(txtCHANGWAT.Text, txtAMPUR.Text) = False Then
            txtAMPUR.BackColor = Color.LightPink
            ChkData = False
        Else
            txtAMPUR.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            adAMPUR = txtAMPUR.Text
            ' Rebinds the AMPHUR combo to the districts of the typed province so that its list
            ' matches the codes being validated.
            Dim Ds_Amphur As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", _
            "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "'  " & _
            "GROUP BY AMPHUR_ID,AMPHUR_NAME ")
            If Ds_Amphur.Tables(0).Rows.Count > 0 Then
                With cboAMPHUR
                    .DataSource = Ds_Amphur.Tables(0)
                    .DisplayMember = "AMPHUR_NAME"
                    .ValueMember = "AMPHUR_ID"
                    .SelectedIndex = 0
                End With
            Else
                ' DataSource is cleared before Items.Clear, because the Items collection of a
                ' data-bound ComboBox cannot be modified while a DataSource is set.
                cboAMPHUR.DataSource = Nothing
                cboAMPHUR.Items.Clear()
            End If
            ' Setting SelectedValue after the rebind selects the typed AMPHUR code within the
            ' fresh list.
            cboAMPHUR.SelectedValue = txtAMPUR.Text
        End If
        If txtTAMBON.Text = Nothing Then
            txtTAMBON.BackColor = Color.LightPink
            ChkData = False
        ElseIf CheckTAMBON_ALL(txtCHANGWAT.Text, txtAMPUR.Text, txtTAMBON.Text) = False Then
            txtTAMBON.BackColor = Color.LightPink
            ChkData = False
        Else
            txtTAMBON.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            adTAMBON = txtTAMBON.Text
            ' TAMBOL rows come from l_cat, not l_catm, filtered by both the province and the
            ' AMPHUR codes.
            Dim Ds_Tambon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", _
            "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' " & _
            "AND AMPHUR_ID = '" & txtAMPUR.Text & "' " & _
            "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
            If Ds_Tambon.Tables(0).Rows.Count > 0 Then
                With cboTAMBON
                    .DataSource = Ds_Tambon.Tables(0)
                    .DisplayMember = "TAMBOL_NAME"
                    .ValueMember = "TAMBOL_ID"
                    .SelectedIndex = 0
                End With
            Else
                cboTAMBON.DataSource = Nothing
                cboTAMBON.Items.Clear()
            End If
            ' Selects the typed TAMBOL code within the rebound list.
            cboTAMBON.SelectedValue = txtTAMBON.Text
        End If
        If txtVILLAGE.Text = Nothing Then
            txtVILLAGE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtVILLAGE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            ' Rewrites the village as a number of at least two digits, so "3" becomes "03" and
            ' "12" stays "12". Text that CInt cannot convert throws, and the remaining checks of
            ' this run are then skipped.
            txtVILLAGE.Text = CInt(txtVILLAGE.Text).ToString("00")
            adVILLAGE = txtVILLAGE.Text
        End If

        ' Comparing with "" behaves the same as comparing with Nothing in VB. A filled house
        ' number gets the normal window colour rather than the yellow used for other passes.
        If txtHOUSE.Text = "" Then
            txtHOUSE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtHOUSE.BackColor = SystemColors.Window
            adHOUSENO = txtHOUSE.Text
        End If

        ' These fields are optional and are copied without any check, so an empty box simply
        ' stores "".
        adROOMNO = txtROOMNO.Text
        adCONDO = txtCONDO.Text
        adSOISUB = txtSOISUB.Text
        adSOIMAIN = txtSOIMAIN.Text
        adROAD = txtROAD.Text
        adVILLANAME = txtVILLANAME.Text

        If txtHOUSETYPE.Text = Nothing Then
            txtHOUSETYPE.BackColor = Color.LightPink
            ChkData = False
        ElseIf txtHOUSETYPE.Text = "0" Or txtHOUSETYPE.Text = "7" Then
            txtHOUSETYPE.BackColor = Color.LightPink
            ChkData = False
        Else
            txtHOUSETYPE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            adHOUSETYPE = txtHOUSETYPE.Text
        End If
        ' Spaces and hyphens are stripped from the phone numbers, so "12-34 5" is stored as
        ' "12345". The e-mail is stored as typed.
        adTELEPHONE = txtTELEPHONE.Text.Replace(" ", "").Replace("-", "")
        adMOBILE = txtMOBILE.Text.Replace(" ", "").Replace("-", "")
        adEMAIL = txtEMAIL.Text
    End Sub
    ''' <summary>
    ''' Mirrors CheckData for the second set: the same checks, colours and combo cascade, applied to
    ''' the controls ending in 2, with results going to ChkData2 and the ad…2 variables.
    ''' </summary>
    Private Sub CheckData2()
        ' The flag is reset for the same reason as ChkData: the checks below only ever lower it.
        ChkData2 = True
        adHOUSE_ID2 = txtHOUSE_ID2.Text.Replace(" ", "").Replace("-", "")

        If txtCHANGWAT2.Text = Nothing Then
            txtCHANGWAT2.BackColor = Color.LightPink
            ChkData2 = False
        ElseIf CheckCHANGWat_ALL(txtCHANGWAT2.Text) = False Then
            txtCHANGWAT2.BackColor = Color.LightPink
            ChkData2 = False
        Else
            txtCHANGWAT2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            cboCHANGWAT2.SelectedValue = txtCHANGWAT2.Text
            adCHANGWAT2 = txtCHANGWAT2.Text
        End If
        If txtAMPUR2.Text = Nothing Then
            txtAMPUR2.BackColor = Color.LightPink
            ChkData2 = False
        ElseIf CheckAMPUR_ALL(txtCHANGWAT2.Text, txtAMPUR2.Text) = False Then
            txtAMPUR2.BackColor = Color.LightPink
            ChkData2 = False
        Else
            txtAMPUR2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            adAMPUR2 = txtAMPUR2.Text
            ' Rebinds cboAMPHUR2 from the province in txtCHANGWAT2, independently of the first
            ' set's combos.
            Dim Ds_Amphur As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", _
            "WHERE PROVINCE_ID = '" & txtCHANGWAT2.Text & "'  " & _
            "GROUP BY AMPHUR_ID,AMPHUR_NAME ")
            If Ds_Amphur.Tables(0).Rows.Count > 0 Then
                With cboAMPHUR2
                    .DataSource = Ds_Amphur.Tables(0)
                    .DisplayMember = "AMPHUR_NAME"
                    .ValueMember = "AMPHUR_ID"
                    .SelectedIndex = 0
                End With
            Else
                cboAMPHUR2.DataSource = Nothing
                cboAMPHUR2.Items.Clear()
            End If
            cboAMPHUR2.SelectedValue = txtAMPUR2.Text
        End If
        If txtTAMBON2.Text = Nothing Then
            txtTAMBON2.BackColor = Color.LightPink
            ChkData2 = False
        ElseIf CheckTAMBON_ALL(txtCHANGWAT2.Text, txtAMPUR2.Text, txtTAMBON2.Text) = False Then
            txtTAMBON2.BackColor = Color.LightPink
            ChkData2 = False
        Else
            txtTAMBON2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            adTAMBON2 = txtTAMBON2.Text
            Dim Ds_Tambon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", _
            "WHERE PROVINCE_ID = '" & txtCHANGWAT2.Text & "' " & _
            "AND AMPHUR_ID = '" & txtAMPUR2.Text & "' " & _
            "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
            If Ds_Tambon.Tables(0).Rows.Count > 0 Then
                With cboTAMBON2
                    .DataSource = Ds_Tambon.Tables(0)
                    .DisplayMember = "TAMBOL_NAME"
                    .ValueMember = "TAMBOL_ID"
                    .SelectedIndex = 0
                End With
            Else
                cboTAMBON2.DataSource = Nothing
                cboTAMBON2.Items.Clear()
            End If
            cboTAMBON2.SelectedValue = txtTAMBON2.Text
        End If
        If txtVILLAGE2.Text = Nothing Then
            txtVILLAGE2.BackColor = Color.LightPink
            ChkData2 = False
        Else
            txtVILLAGE2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            ' The same two-digit padding as the first set, with the same exception on non-numeric
            ' text.
            txtVILLAGE2.Text = CInt(txtVILLAGE2.Text).ToString("00")
            adVILLAGE2 = txtVILLAGE2.Text
        End If

        If txtHOUSE2.Text = "" Then
            txtHOUSE2.BackColor = Color.LightPink
            ChkData2 = False
        Else
            txtHOUSE2.BackColor = SystemColors.Window
            adHOUSENO2 = txtHOUSE2.Text
        End If

        adROOMNO2 = txtROOMNO2.Text
        adCONDO2 = txtCONDO2.Text
        adSOISUB2 = txtSOISUB2.Text
        adSOIMAIN2 = txtSOIMAIN2.Text
        adROAD2 = txtROAD2.Text
        adVILLANAME2 = txtVILLANAME2.Text

        If txtHOUSETYPE2.Text = Nothing Then
            txtHOUSETYPE2.BackColor = Color.LightPink
            ChkData2 = False
        ElseIf txtHOUSETYPE2.Text = "0" Or txtHOUSETYPE2.Text = "7" Then
            txtHOUSETYPE2.BackColor = Color.LightPink
            ChkData2 = False
        Else
            txtHOUSETYPE2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            adHOUSETYPE2 = txtHOUSETYPE2.Text
        End If
        adTELEPHONE2 = txtTELEPHONE.Text.Replace(" ", "").Replace("-", "")
        adMOBILE2 = txtMOBILE.Text.Replace(" ", "").Replace("-", "")
        adEMAIL2 = txtEMAIL.Text
    End Sub


#Region "txtADDRESSTYPE"
    ''' <summary>
    ''' Every KeyDown handler follows one pattern: Enter re-validates and moves focus to the next
    ''' field. Moving focus also raises this box's Leave event, so validation runs a second time.
    ''' The empty Catch swallows any exception, including CInt's on a bad village number.
    ''' </summary>
    Private Sub txtADDRESSTYPE_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADDRESSTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtHOUSE_ID.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leaving the box re-validates, so colours and ad values stay current even when the user
    ''' clicks elsewhere instead of pressing Enter.
    ''' </summary>
    Private Sub txtADDRESSTYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtADDRESSTYPE.Leave
        CheckData()
    End Sub
#End Region

#Region "txtHOUSE_ID"
    ''' <summary>
    ''' Enter on the house ID moves on to the province box.
    ''' </summary>
    Private Sub txtHOUSE_ID_KeyDown( _
    ByVal sender As Object,  _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE_ID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtCHANGWAT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHOUSE_ID_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtHOUSE_ID.Leave
        CheckData()
    End Sub
#End Region

#Region "txtCHANGWAT"
    ''' <summary>
    ''' Enter on the province pushes the typed code into the combo and rebinds the AMPHUR list
    ''' before validating. CheckData then rebinds the list again only when the AMPUR box passes.
    ''' </summary>
    Private Sub txtCHANGWat_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHANGWAT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                cboCHANGWAT.SelectedValue = txtCHANGWAT.Text

                Dim Ds_Amphur As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", _
                "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "'  " & _
                "GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If Ds_Amphur.Tables(0).Rows.Count > 0 Then
                    With cboAMPHUR
                        .DataSource = Ds_Amphur.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"
                        .ValueMember = "AMPHUR_ID"
                        .SelectedIndex = 0
                    End With
                Else
                    ' The same unbind-then-clear order as in CheckData, needed because a bound
                    ' combo's Items cannot be changed.
                    cboAMPHUR.DataSource = Nothing
                    cboAMPHUR.Items.Clear()
                End If

                CheckData()
                txtAMPUR.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leaving the province box re-validates the whole first set.
    ''' </summary>
    Private Sub txtCHANGWat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtCHANGWAT.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user pick, not for the SelectedValue assignments
    ''' in CheckData, so this cascade cannot re-enter itself.
    ''' </summary>
    Private Sub cboCHANGWat_SelectionChangeCommitted( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    cboCHANGWAT.SelectionChangeCommitted
        ' The picked PROVINCE_ID is copied into the text box, which is what CheckData validates,
        ' so the combo and the box agree before the AMPHUR list is reloaded.
        txtCHANGWAT.Text = CType(cboCHANGWAT.SelectedValue, String)

        Dim Ds_Amphur As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", _
        "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "'  " & _
        "GROUP BY AMPHUR_ID,AMPHUR_NAME ")
        If Ds_Amphur.Tables(0).Rows.Count > 0 Then
            With cboAMPHUR
                .DataSource = Ds_Amphur.Tables(0)
                .DisplayMember = "AMPHUR_NAME"
                .ValueMember = "AMPHUR_ID"
                .SelectedIndex = 0
            End With
        Else
            cboAMPHUR.DataSource = Nothing
            cboAMPHUR.Items.Clear()
        End If

        CheckData()
        ' After a province pick, focus goes to the AMPUR box so that the district is entered next.
        txtAMPUR.Select()
    End Sub
#End Region

#Region "txtAMPUR_"
    ''' <summary>
    ''' Enter on AMPUR rebinds the TAMBOL list for the current province and AMPUR codes, then
    ''' validates and moves to the TAMBOL box.
    ''' </summary>
    Private Sub txtAMPUR_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMPUR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim Ds_Tambon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", _
                            "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' " & _
                            "AND AMPHUR_ID = '" & txtAMPUR.Text & "' " & _
                            "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If Ds_Tambon.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON
                        .DataSource = Ds_Tambon.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"
                        .SelectedIndex = 0
                    End With
                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
                CheckData()
                txtTAMBON.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leaving the AMPUR box re-validates the whole first set.
    ''' </summary>
    Private Sub txtAMPUR_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtAMPUR.Leave
        CheckData()
    End Sub
    ''' <summary>
    ''' A picked AMPHUR_ID is copied into txtAMPUR and the TAMBOL list is reloaded for it, the same
    ''' as pressing Enter in the box.
    ''' </summary>
    Private Sub cboAMPHUR_SelectionChangeCommitted( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    cboAMPHUR.SelectionChangeCommitted
        txtAMPUR.Text = CType(cboAMPHUR.SelectedValue, String)

        Dim Ds_Tambon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", _
                    "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' " & _
                    "AND AMPHUR_ID = '" & txtAMPUR.Text & "' " & _
                    "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
        If Ds_Tambon.Tables(0).Rows.Count > 0 Then
            With cboTAMBON
                .DataSource = Ds_Tambon.Tables(0)
                .DisplayMember = "TAMBOL_NAME"
                .ValueMember = "TAMBOL_ID"
                .SelectedIndex = 0
            End With
        Else
            cboTAMBON.DataSource = Nothing
            cboTAMBON.Items.Clear()
        End If
        CheckData()
        txtTAMBON.Select()
    End Sub
#End Region

#Region "txtTAMBON"
    ''' <summary>
    ''' A picked TAMBOL_ID is copied into the box, focus moves to the village, and then the set is
    ''' re-validated.
    ''' </summary>
    Private Sub cboTAMBON_SelectionChangeCommitted( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    cboTAMBON.SelectionChangeCommitted
        txtTAMBON.Text = CType(cboTAMBON.SelectedValue, String)
        txtVILLAGE.Select()
        CheckData()
    End Sub
    ''' <summary>
    ''' Enter on TAMBOL validates and moves on to the village box.
    ''' </summary>
    Private Sub txtTAMBON_KeyDown( _
    ByVal sender As Object,  _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTAMBON.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtVILLAGE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtTAMBON_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtTAMBON.Leave
        CheckData()
    End Sub
#End Region

#Region "txtVILLAGE"
    ''' <summary>
    ''' Enter on the village validates, which pads the number, and moves on to the house number.
    ''' </summary>
    Private Sub txtVILLAGE_KeyDown(
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLAGE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtHOUSE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtVILLAGE_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtVILLAGE.Leave
        CheckData()
    End Sub
#End Region

#Region "txtHOUSE"
    ''' <summary>
    ''' After the house number, focus goes to the house type rather than the room number.
    ''' </summary>
    Private Sub txtHOUSE_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtHOUSETYPE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHOUSE_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtHOUSE.Leave
        CheckData()
    End Sub
#End Region

#Region "txtROOMNO"
    ''' <summary>
    ''' The focus chain continues through room, CONDO, SOISUB, SOIMAIN, ROAD and VILLANAME, then the
    ''' phone fields.
    ''' </summary>
    Private Sub txtROOMNO_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROOMNO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtCONDO.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtROOMNO_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
        txtROOMNO.Leave
        CheckData()
    End Sub
#End Region

#Region "txtCONDO"
    ''' <summary>
    ''' Enter on CONDO validates and moves on to SOISUB.
    ''' </summary>
    Private Sub txtCONDO_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCONDO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtSOISUB.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCONDO_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
        txtCONDO.Leave
        CheckData()
    End Sub
#End Region

#Region "txtSOISUB"
    ''' <summary>
    ''' Enter on SOISUB validates and moves on to SOIMAIN.
    ''' </summary>
    Private Sub txtSOISUB_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSOISUB.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtSOIMAIN.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSOISUB_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtSOISUB.Leave
        CheckData()
    End Sub
#End Region

#Region "txtSOIMAIN"
    ''' <summary>
    ''' Enter on SOIMAIN validates and moves on to ROAD.
    ''' </summary>
    Private Sub txtSOIMAIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtSOIMAIN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtROAD.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSOIMAIN_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtSOIMAIN.Leave
        CheckData()
    End Sub
#End Region

#Region "txtROAD"
    ''' <summary>
    ''' Enter on ROAD validates and moves on to VILLANAME.
    ''' </summary>
    Private Sub txtROAD_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROAD.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtVILLANAME.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtROAD_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtROAD.Leave
        CheckData()
    End Sub
#End Region

#Region "txtVILLANAME"
    ''' <summary>
    ''' From VILLANAME the chain jumps to the telephone box.
    ''' </summary>
    Private Sub txtVILLANAME_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLANAME.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtTELEPHONE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtVILLANAME_Leave( _
    ByVal sender As Object,  _
    ByVal e As System.EventArgs) Handles _
    txtVILLANAME.Leave
        CheckData()
    End Sub
#End Region

#Region "txtHOUSETYPE"
    ''' <summary>
    ''' After validating, the typed code is pushed into cboHOUSETYPE. A code that matches no
    ''' HTYPE_CODE does not select any matching entry.
    ''' </summary>
    Private Sub txtHOUSETYPE_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSETYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                cboHOUSETYPE.SelectedValue = txtHOUSETYPE.Text
                txtROOMNO.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHOUSETYPE_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
        txtHOUSETYPE.Leave
        CheckData()
    End Sub
#End Region

#Region "txtTELEPHONE"
    ''' <summary>
    ''' Enter on the telephone validates and moves on to the mobile box.
    ''' </summary>
    Private Sub txtTELEPHONE_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTELEPHONE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtMOBILE.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtTELEPHONE_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtTELEPHONE.Leave
        CheckData()
    End Sub
#End Region

#Region "txtMOBILE"
    ''' <summary>
    ''' Enter on the mobile validates and moves on to the e-mail box.
    ''' </summary>
    Private Sub txtMOBILE_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMOBILE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtEMAIL.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtMOBILE_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtMOBILE.Leave
        CheckData()
    End Sub
#End Region

#Region "txtEMAIL"
    ''' <summary>
    ''' The last field of the chain sends focus to the save button.
    ''' </summary>
    Private Sub txtEMAIL_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEMAIL.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                cmdAdd.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtEMAIL_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtEMAIL.Leave
        CheckData()
    End Sub
#End Region

    ''' <summary>
    ''' Saves or hands back the form. A set counts as present only when its house number contains
    ''' something other than spaces, so "   " counts as empty. A present set with a failing flag
    ''' shows an error and aborts before anything is written.
    ''' </summary>
    Private Sub cmdAdd_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Both hand-back flags are cleared first, so an aborted save or a write path leaves them
        ' False.
        adADDRESS_ADD = False
        adADDRESS_ADD2 = False
        If txtHOUSE.Text.Replace(" ", "") <> "" Then
            ' ChkData is read as left by the last first-set event, without calling CheckData here.
            If ChkData = False Then
                MessageBox.Show("กรุณาใส่ข้อมูลในช่องสีแดงให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        If txtHOUSE2.Text.Replace(" ", "") <> "" Then
            ' The second set is re-validated before its flag is read, so its ad…2 values are also
            ' refreshed just before saving.
            CheckData2()
            If ChkData2 = False Then
                MessageBox.Show("กรุณาใส่ข้อมูลในช่องสีแดง (ที่อยู่ตามทะเบียนบ้าน) ให้ครบถ้วนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ' With a person ID the rows are written here. Without one, nothing touches the database
        ' and the caller receives the data through the ad variables and flags.
        If pPID <> "" Then
            ' CheckData runs again so the ad variables hold the latest cleaned text before
            ' AddAddress embeds them.
            CheckData()
            If txtHOUSE.Text.Replace(" ", "") <> "" Then CheckData2()
            AddAddress()

            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The success message is shown after AddAddress returns, so it appears only when the
            ' writes did not throw.
            Me.Close()
        Else
            ' Each flag is raised only for a set whose house number is present, telling the caller
            ' which of the two sets to use.
            If txtHOUSE.Text.Replace(" ", "") <> "" Then adADDRESS_ADD = True
            If txtHOUSE2.Text.Replace(" ", "") <> "" Then adADDRESS_ADD2 = True
            ' adSTATUS_AF becomes "1" when the first set last validated cleanly and "0" otherwise,
            ' for example "0" when a blank first set left ChkData False.
            If ChkData Then adSTATUS_AF = "1" Else adSTATUS_AF = "0"
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' A picked house type is copied into the box, validated, and focus returns to the box, whose
    ''' Leave event will validate it again.
    ''' </summary>
    Private Sub cboHOUSETYPE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHOUSETYPE.SelectionChangeCommitted
        txtHOUSETYPE.Text = CType(cboHOUSETYPE.SelectedValue, String)
        CheckData()
        txtHOUSETYPE.Select()
    End Sub

    ''' <summary>
    ''' Replaces the person's stored addresses: delete everything for the PID, then insert one row
    ''' per present set. Every value is passed through SqlText before being embedded, except the
    ''' computed D_Update.
    ''' </summary>
    Private Sub AddAddress()
        ' Both halves call MySQL_Sysdate. The first four characters are parsed as a number and
        ' reduced by 543, then characters 4 to 13 are appended unchanged, so a leading "1000"
        ' becomes "457". The result must have at least 14 characters, or Substring throws.
        Dim D_Update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' The delete runs first so that re-saving replaces rows instead of adding duplicates. If
        ' neither set is present, the person ends up with no m_address rows.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_address", " WHERE PID = '" & SqlText(pPID) & "'")
        ' The first set is written with ADDRESSTYPE '1' and STATUS_AF '2', whatever the radio
        ' buttons show.
        If txtHOUSE.Text.Replace(" ", "") <> "" Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,EMAIL,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','1','" & SqlText(adHOUSE_ID) & "','" & SqlText(adHOUSETYPE) & "','" & SqlText(adROOMNO) & "','" & SqlText(adCONDO) & "','" & SqlText(adHOUSENO) & "','" & SqlText(adSOISUB) & "','" & SqlText(adSOIMAIN) & "','" & SqlText(adROAD) & "','" & SqlText(adVILLANAME) & "','" & SqlText(adVILLAGE) & "','" & SqlText(adTAMBON) & "','" & SqlText(adAMPUR) & "','" & SqlText(adCHANGWAT) & "','" & SqlText(adTELEPHONE) & "','" & SqlText(adMOBILE) & "','" & SqlText(adEMAIL) & "','" & D_Update & "','" & SqlText(vUSERID) & "','2'")
        End If
        ' The second set is written with ADDRESSTYPE '2', the value that Addresstype2 filters on
        ' when the form is loaded again.
        If txtHOUSE2.Text.Replace(" ", "") <> "" Then
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_address (HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,EMAIL,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','2','" & SqlText(adHOUSE_ID2) & "','" & SqlText(adHOUSETYPE2) & "','" & SqlText(adROOMNO2) & "','" & SqlText(adCONDO2) & "','" & SqlText(adHOUSENO2) & "','" & SqlText(adSOISUB2) & "','" & SqlText(adSOIMAIN2) & "','" & SqlText(adROAD2) & "','" & SqlText(adVILLANAME2) & "','" & SqlText(adVILLAGE2) & "','" & SqlText(adTAMBON2) & "','" & SqlText(adAMPUR2) & "','" & SqlText(adCHANGWAT2) & "','" & SqlText(adTELEPHONE2) & "','" & SqlText(adMOBILE2) & "','" & SqlText(adEMAIL2) & "','" & D_Update & "','" & SqlText(vUSERID) & "','2'")
        End If
    End Sub

    ''' <summary>
    ''' Clicking a radio button writes its code into txtADDRESSTYPE and re-validates the first set.
    ''' </summary>
    Private Sub optADDRESSTYPE1_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles optADDRESSTYPE1.Click
        If optADDRESSTYPE1.Checked Then txtADDRESSTYPE.Text = "1"
        CheckData()
    End Sub

    Private Sub optADDRESSTYPE2_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles optADDRESSTYPE2.Click
        If optADDRESSTYPE2.Checked Then txtADDRESSTYPE.Text = "2"
        CheckData()
    End Sub

#Region "txtHOUSE_ID2"
    ''' <summary>
    ''' The second-set handlers repeat the first-set focus chain using the controls ending in 2,
    ''' calling CheckData2.
    ''' </summary>
    Private Sub txtHOUSE_ID2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE_ID2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtCHANGWAT2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHOUSE_ID2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtHOUSE_ID2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtCHANGWAT2"
    ''' <summary>
    ''' Enter on the second province pushes the code into cboCHANGWAT2 and rebinds cboAMPHUR2 before
    ''' validating.
    ''' </summary>
    Private Sub txtCHANGWAT2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCHANGWAT2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cboCHANGWAT2.SelectedValue = txtCHANGWAT2.Text

                Dim Ds_Amphur2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", _
                "WHERE PROVINCE_ID = '" & txtCHANGWAT2.Text & "'  " & _
                "GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If Ds_Amphur2.Tables(0).Rows.Count > 0 Then
                    With cboAMPHUR2
                        .DataSource = Ds_Amphur2.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"
                        .ValueMember = "AMPHUR_ID"
                        .SelectedIndex = 0
                    End With
                Else
                    cboAMPHUR2.DataSource = Nothing
                    cboAMPHUR2.Items.Clear()
                End If

                CheckData2()
                txtAMPUR2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCHANGWAT2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtCHANGWAT2.Leave
        CheckData2()
    End Sub
    ''' <summary>
    ''' A user pick on the second province copies PROVINCE_ID into txtCHANGWAT2 and reloads
    ''' cboAMPHUR2. It does not fire for the SelectedValue assignments made in CheckData2.
    ''' </summary>
    Private Sub cboCHANGWAT2_SelectionChangeCommitted( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    cboCHANGWAT2.SelectionChangeCommitted
        txtCHANGWAT2.Text = CType(cboCHANGWAT2.SelectedValue, String)

        Dim Ds_Amphur As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", _
        "WHERE PROVINCE_ID = '" & txtCHANGWAT2.Text & "'  " & _
        "GROUP BY AMPHUR_ID,AMPHUR_NAME ")
        If Ds_Amphur.Tables(0).Rows.Count > 0 Then
            With cboAMPHUR2
                .DataSource = Ds_Amphur.Tables(0)
                .DisplayMember = "AMPHUR_NAME"
                .ValueMember = "AMPHUR_ID"
                .SelectedIndex = 0
            End With
        Else
            cboAMPHUR2.DataSource = Nothing
            cboAMPHUR2.Items.Clear()
        End If

        CheckData2()
        txtAMPUR2.Select()
    End Sub
#End Region

#Region "txtAMPUR2"
    ''' <summary>
    ''' Enter on the second AMPUR rebinds cboTAMBON2 for the current second-set codes, then
    ''' validates.
    ''' </summary>
    Private Sub txtAMPUR2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAMPUR2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim Ds_Tambon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", _
                            "WHERE PROVINCE_ID = '" & txtCHANGWAT2.Text & "' " & _
                            "AND AMPHUR_ID = '" & txtAMPUR2.Text & "' " & _
                            "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If Ds_Tambon.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON2
                        .DataSource = Ds_Tambon.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"
                        .SelectedIndex = 0
                    End With
                Else
                    cboTAMBON2.DataSource = Nothing
                    cboTAMBON2.Items.Clear()
                End If
                CheckData2()
                txtTAMBON2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtAMPUR2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtAMPUR2.Leave
        CheckData2()
    End Sub
    ''' <summary>
    ''' A picked second-set AMPHUR_ID is copied into its box and the second TAMBOL list is reloaded.
    ''' </summary>
    Private Sub cboAMPHUR2_SelectionChangeCommitted( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    cboAMPHUR2.SelectionChangeCommitted
        txtAMPUR2.Text = CType(cboAMPHUR2.SelectedValue, String)

        Dim Ds_Tambon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", _
                    "WHERE PROVINCE_ID = '" & txtCHANGWAT2.Text & "' " & _
                    "AND AMPHUR_ID = '" & txtAMPUR2.Text & "' " & _
                    "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
        If Ds_Tambon.Tables(0).Rows.Count > 0 Then
            With cboTAMBON2
                .DataSource = Ds_Tambon.Tables(0)
                .DisplayMember = "TAMBOL_NAME"
                .ValueMember = "TAMBOL_ID"
                .SelectedIndex = 0
            End With
        Else
            cboTAMBON2.DataSource = Nothing
            cboTAMBON2.Items.Clear()
        End If
        CheckData2()
        txtTAMBON2.Select()
    End Sub
#End Region

#Region "txtTAMBON2"
    ''' <summary>
    ''' A picked TAMBOL_ID is copied into txtTAMBON2, focus moves to the second village box, and the
    ''' second set is re-validated.
    ''' </summary>
    Private Sub cboTAMBON2_SelectionChangeCommitted( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    cboTAMBON2.SelectionChangeCommitted
        txtTAMBON2.Text = CType(cboTAMBON2.SelectedValue, String)
        txtVILLAGE2.Select()
        CheckData2()
    End Sub
    Private Sub txtTAMBON2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTAMBON2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtVILLAGE2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtTAMBON2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtTAMBON2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtVILLAGE2"
    ''' <summary>
    ''' Enter on the second village validates, which pads the number, and moves on to the second
    ''' house number.
    ''' </summary>
    Private Sub txtVILLAGE2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLAGE2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtHOUSE2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtVILLAGE2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtVILLAGE2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtHOUSE2"
    ''' <summary>
    ''' After the second house number, focus goes to the second house type.
    ''' </summary>
    Private Sub txtHOUSE2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSE2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtHOUSETYPE2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHOUSE2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtHOUSE2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtROOMNO2"
    ''' <summary>
    ''' Enter on the second room number validates and moves on to the second CONDO box.
    ''' </summary>
    Private Sub txtROOMNO2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROOMNO2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtCONDO2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtROOMNO2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
        txtROOMNO2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtCONDO2"
    ''' <summary>
    ''' Enter on the second CONDO validates and moves on to the second SOISUB.
    ''' </summary>
    Private Sub txtCONDO2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCONDO2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtSOISUB2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtCONDO2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
        txtCONDO2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtSOISUB2"
    ''' <summary>
    ''' Enter on the second SOISUB validates and moves on to the second SOIMAIN.
    ''' </summary>
    Private Sub txtSOISUB2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSOISUB2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtSOIMAIN2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSOISUB2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtSOISUB2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtSOIMAIN2"
    ''' <summary>
    ''' Enter on the second SOIMAIN validates and moves on to the second ROAD.
    ''' </summary>
    Private Sub txtSOIMAIN2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtSOIMAIN2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtROAD2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtSOIMAIN2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtSOIMAIN2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtROAD2"
    ''' <summary>
    ''' Enter on the second ROAD validates and moves on to the second VILLANAME.
    ''' </summary>
    Private Sub txtROAD2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROAD2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                txtVILLANAME2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtROAD2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtROAD2.Leave
        CheckData2()
    End Sub
#End Region

#Region "txtVILLANAME2"
    Private Sub txtVILLANAME2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVILLANAME2.KeyDown
        ' Enter here validates the second set but leaves focus in this box, because no next field
        ' is selected.
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtVILLANAME2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
    txtVILLANAME2.Leave
        CheckData()
    End Sub
#End Region

#Region "txtHOUSETYPE2"
    ''' <summary>
    ''' After validating, the typed second house type is pushed into cboHOUSETYPE2, and focus moves
    ''' to the second room number.
    ''' </summary>
    Private Sub txtHOUSETYPE2_KeyDown( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHOUSETYPE2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData2()
                cboHOUSETYPE2.SelectedValue = txtHOUSETYPE2.Text
                txtROOMNO2.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub txtHOUSETYPE2_Leave( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles _
        txtHOUSETYPE2.Leave
        CheckData2()
    End Sub
    ''' <summary>
    ''' A picked second house type is copied into its box and validated. Focus stays on the combo.
    ''' </summary>
    Private Sub cboHOUSETYPE2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHOUSETYPE2.SelectionChangeCommitted
        txtHOUSETYPE2.Text = CType(cboHOUSETYPE2.SelectedValue, String)
        CheckData2()
    End Sub
#End Region

End Class
