' Loads one household record into the form and resets the form between records. Selecting a row in
' ListView1 puts its first column into hHID, and ShowHome then reads the matching m_home row.
' ShowHome copies each column into text boxes, combo boxes and form-level h* fields, then calls
' the helpers that fill the person list, house type and mosquito data. ClearData resets the record
' fields and sanitation values so the next record starts blank. AutoComplete and CheckAutoComplete
' keep per-field suggestion lists in tables named by prefixing at_ to a lower-cased name. The h*
' fields, hHID and flags such as tmpupdate and ChkData are shared across the class, so ShowHome
' only gives a correct result after hHID has been set.
Imports System.Globalization
Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

#Region "Clear Text"
    ''' <summary>
    ''' Blanks the record fields and the sanitation values that ShowHome fills, disables the buttons
    ''' that need a loaded record, stops Timer1 and rebuilds TreeView1 from FillTreeFirst.
    ''' </summary>
    Private Sub ClearData()

        lblHID.Text = ""
        txtHOUSE_ID.Text = ""
        lblHEADID.Text = ""
        txtLOCATYPE.Text = ""
        optLOCALTYPE1.Checked = False
        optLOCALTYPE2.Checked = False
        txtHOUSE.Text = ""
        txtROOMNO.Text = ""
        txtCONDO.Text = ""
        txtHOUSETYPE.Text = ""
        cboHOUSETYPE.SelectedIndex = 0
        ' The street fields are cleared unless txtVILLAGE holds exactly "00". With "00", the soi,
        ' road and village name carry over into the next entry.
        If txtVILLAGE.Text <> "00" Then
            txtSOISUB.Text = ""
            txtSOIMAIN.Text = ""
            txtROAD.Text = ""
            txtVILLANAME.Text = ""
        End If
        txtTELEPHONE.Text = Nothing
        txtLATITUDE.Text = Nothing
        txtLONGITUDE.Text = Nothing
        txtNFAMILY.Text = ""
        lblVHVID.Text = ""
        txtOUTDATE.Text = ""
        'Sanitation
        hSanitation = False
        hTOILET = ""
        hWATER = ""
        hWATERTYPE = ""
        hGARBAGE = ""
        hHOUSING = ""
        hDURABILITY = ""
        hCLEANLINESS = ""
        hVENTILATION = ""
        hLIGHT = ""
        hWATERTM = ""
        hMFOOD = ""
        hBCONTROL = ""
        hACONTROL = ""
        hCHEMICAL = ""
        cmdSanitation.Enabled = False
        cmdOUTDATE.Enabled = False
        cmdMap.Enabled = False
        lblWarnning.Visible = False

        Label26.Text = ""
        ' Stopping and disabling the timer keeps it off until other code starts it again after the
        ' reset.
        Timer1.Stop()
        Timer1.Enabled = False
        lblWarnning.Visible = False

        ' The nodes are removed before FillTreeFirst refills the tree, so repeated clears do not
        ' stack duplicate nodes.
        TreeView1.Nodes.Clear()
        FillTreeFirst()
        TreeView1.Refresh()
        GroupBox1.Text = "ข้อมูลบ้าน"
        txtFamilyVola.Text = ""
    End Sub
#End Region

#Region "AutoComplete"
    ' Auto Complete
    Private Sub AutoComplete(ByVal strTable As String, ByVal strTextBox As TextBox)
        ' A name such as "Road" becomes the table "at_road". Every row's DATA_TEXT is added as a
        ' suggestion. If the table has no rows, the box's existing list is kept, because Clear
        ' only runs inside the branch.
        strTable = "at_" & strTable.ToLower
        Dim dt As DataSet = Lc_Business.SELECT_DATA(strTable, "")
        If dt.Tables(0).Rows.Count > 0 Then
            strTextBox.AutoCompleteCustomSource.Clear()
            For s As Integer = 0 To dt.Tables(0).Rows.Count - 1 Step 1
                strTextBox.AutoCompleteCustomSource.Add(dt.Tables(0).Rows(s).Item("DATA_TEXT").ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds typed text to the same at_ table that AutoComplete reads, so the value is offered next
    ''' time the list is loaded. Empty text does nothing.
    ''' </summary>
    Private Sub CheckAutoComplete(ByVal strTable As String, ByVal strTextBox As String)
        strTable = "at_" & strTable.ToLower
        If strTextBox <> "" Then
            ' Backslashes are doubled and single quotes are doubled so the text can sit inside a
            ' quoted SQL literal. For example, O'Neil\a becomes O''Neil\\a.
            Dim safeText As String = strTextBox.Replace("\", "\\").Replace("'", "''")
            Dim dt As DataSet = Lc_Business.SELECT_DATA(strTable, "WHERE DATA_TEXT = '" & safeText & "'")
            ' The insert runs only when no row has exactly this text, so the same value is not
            ' stored twice. The target is passed as "at_name(DATA_TEXT)" and the value is passed
            ' already quoted.
            If dt.Tables(0).Rows.Count = 0 Then 'No Data
                Lc_BusinessEntity.Insertm_table(strTable & "(DATA_TEXT)", "'" & safeText & "'")
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Resets Panel5 (clears its controls and hides it) and selects RadioButton1 before the new
    ''' record is shown.
    ''' </summary>
    Private Sub ListView1Action()
        Panel5.Refresh()
        Panel5.Invalidate()
        Panel5.Controls.Clear()
        RadioButton1.Checked = True
        Panel5.Visible = False
        x = 5

        ' Each selected item overwrites hHID, so with several selected the last one wins. With
        ' none selected, hHID keeps its previous value and ShowHome reloads that record.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim itemValue As ListViewItem
            itemValue = ListView1.SelectedItems(i)
            hHID = itemValue.SubItems(0).Text
        Next
        ShowHome()
    End Sub

    Private Sub ShowHome()
        Label29.Text = ""
        TabControl1.Enabled = True
        ListView3.Items.Clear()

        ' Rows whose STATUS_AF is '8' are skipped, and IFNULL makes a NULL status count as not
        ' '8'. When no row matches, only Label29, TabControl1 and ListView3 change, and the rest
        ' of the form keeps what it showed.
        Dim dt As DataSet = Lc_Business.SELECT_DATA("m_home", "WHERE HID = '" & hHID & "' AND IFNULL(STATUS_AF,'') <> '8' ")
        If dt.Tables(0).Rows.Count > 0 Then
            lblHID.Text = dt.Tables(0).Rows(0).Item("HID").ToString
            ' Each column follows the same pattern: a DBNull value becomes an empty control or
            ' field, and any other value is copied as text.
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("HOUSE_ID")) Then
                txtHOUSE_ID.Text = dt.Tables(0).Rows(0).Item("HOUSE_ID").ToString
            Else
                txtHOUSE_ID.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("HEADID")) Then
                hHEADID = dt.Tables(0).Rows(0).Item("HEADID").ToString
                lblHEADID.Text = Lc_Business.SELECT_NAME_PERSON(hHEADID)
            Else
                lblHEADID.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("LOCATYPE")) Then
                txtLOCATYPE.Text = dt.Tables(0).Rows(0).Item("LOCATYPE").ToString
                ' Only "1" checks the first option. Any other non-null value, including an empty
                ' string, checks the second.
                If txtLOCATYPE.Text = "1" Then
                    optLOCALTYPE1.Checked = True
                Else
                    optLOCALTYPE2.Checked = True
                End If
            Else
                txtLOCATYPE.Text = ""
                optLOCALTYPE1.Checked = False
                optLOCALTYPE2.Checked = False
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("HOUSE")) Then
                txtHOUSE.Text = dt.Tables(0).Rows(0).Item("HOUSE").ToString
                ' tmpHouse and hHOUSE are set only when HOUSE is non-null. Otherwise they keep the
                ' previous record's value, which then appears in the headings built below.
                tmpHouse = txtHOUSE.Text
                hHOUSE = txtHOUSE.Text
            Else
                txtHOUSE.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("ROOMNO")) Then
                txtROOMNO.Text = dt.Tables(0).Rows(0).Item("ROOMNO").ToString
            Else
                txtROOMNO.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("CONDO")) Then
                txtCONDO.Text = dt.Tables(0).Rows(0).Item("CONDO").ToString
            Else
                txtCONDO.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("HOUSETYPE")) Then
                txtHOUSETYPE.Text = dt.Tables(0).Rows(0).Item("HOUSETYPE").ToString
                ' The combo is matched by value. Calling txtHOUSETYPE_Leave directly runs the same
                ' handling as leaving the box, even when HOUSETYPE was null.
                cboHOUSETYPE.SelectedValue = txtHOUSETYPE.Text
            Else
                txtHOUSETYPE.Text = ""
            End If
            txtHOUSETYPE_Leave(txtHOUSETYPE, New EventArgs)
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("SOISUB")) Then
                txtSOISUB.Text = dt.Tables(0).Rows(0).Item("SOISUB").ToString
            Else
                txtSOISUB.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("SOIMAIN")) Then
                txtSOIMAIN.Text = dt.Tables(0).Rows(0).Item("SOIMAIN").ToString
            Else
                txtSOIMAIN.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("ROAD")) Then
                txtROAD.Text = dt.Tables(0).Rows(0).Item("ROAD").ToString
            Else
                txtROAD.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("VILLANAME")) Then
                txtVILLANAME.Text = dt.Tables(0).Rows(0).Item("VILLANAME").ToString
            Else
                txtVILLANAME.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("VILLAGE")) Then
                txtVILLAGE.Text = dt.Tables(0).Rows(0).Item("VILLAGE").ToString
                ' The round trip through Integer drops leading zeros, so "03" gives hVILLAGE "3".
                ' Text that is not numeric makes CInt throw.
                Dim v As Integer = CInt(txtVILLAGE.Text)
                hVILLAGE = v.ToString("#0")
            Else
                txtVILLAGE.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("TAMBON")) Then
                txtTAMBON.Text = dt.Tables(0).Rows(0).Item("TAMBON").ToString
                ' For tambon, ampur and changwat, the text box, combo and h* field are all
                ' updated. They are concatenated in changwat, ampur, tambon order to look up the
                ' address name.
                cboTAMBON.SelectedValue = dt.Tables(0).Rows(0).Item("TAMBON").ToString
                hTAMBON = txtTAMBON.Text
            Else
                txtTAMBON.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("AMPUR")) Then
                txtAMPUR.Text = dt.Tables(0).Rows(0).Item("AMPUR").ToString
                cboAMPHUR.SelectedValue = dt.Tables(0).Rows(0).Item("AMPUR").ToString
                hAMPUR = txtAMPUR.Text
            Else
                txtAMPUR.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("CHANGWAT")) Then
                txtCHANGWAT.Text = dt.Tables(0).Rows(0).Item("CHANGWAT").ToString
                cboCHANGWAT.SelectedValue = dt.Tables(0).Rows(0).Item("CHANGWAT").ToString
                hCHANGWAT = txtCHANGWAT.Text
            Else
                txtCHANGWAT.Text = ""
            End If

            ' The group box heading and tmpAssress are built from the same house, village and
            ' address-name pieces.
            GroupBox1.Text = "ข้อมูลบ้านเลขที่ " & hHOUSE & " หมู่ " & hVILLAGE & " " & Lc_Business.SELECT_NAME_ADDRESS(hCHANGWAT & hAMPUR & hTAMBON)

            tmpAssress = hHOUSE & " หมู่ " & hVILLAGE & " " & Lc_Business.SELECT_NAME_ADDRESS(hCHANGWAT & hAMPUR & hTAMBON)

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("TELEPHONE")) Then
                txtTELEPHONE.Text = dt.Tables(0).Rows(0).Item("TELEPHONE").ToString
            Else
                txtTELEPHONE.Text = Nothing
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("LATITUDE")) Then
                txtLATITUDE.Text = dt.Tables(0).Rows(0).Item("LATITUDE").ToString
            Else
                txtLATITUDE.Text = Nothing
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("LONGITUDE")) Then
                txtLONGITUDE.Text = dt.Tables(0).Rows(0).Item("LONGITUDE").ToString
            Else
                txtLONGITUDE.Text = Nothing
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("NFAMILY")) Then
                txtNFAMILY.Text = dt.Tables(0).Rows(0).Item("NFAMILY").ToString
            Else
                txtNFAMILY.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("VHVID")) Then
                hVHVID = dt.Tables(0).Rows(0).Item("VHVID").ToString
                lblVHVID.Text = Lc_Business.SELECT_NAME_PERSON(hVHVID)
            Else
                lblVHVID.Text = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("TOILET")) Then
                hTOILET = dt.Tables(0).Rows(0).Item("TOILET").ToString
            Else
                hTOILET = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("WATER")) Then
                hWATER = dt.Tables(0).Rows(0).Item("WATER").ToString
            Else
                hWATER = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("WATERTYPE")) Then
                hWATERTYPE = dt.Tables(0).Rows(0).Item("WATERTYPE").ToString
            Else
                hWATERTYPE = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("GARBAGE")) Then
                hGARBAGE = dt.Tables(0).Rows(0).Item("GARBAGE").ToString
            Else
                hGARBAGE = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("HOUSING")) Then
                hHOUSING = dt.Tables(0).Rows(0).Item("HOUSING").ToString
            Else
                hHOUSING = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("DURABILITY")) Then
                hDURABILITY = dt.Tables(0).Rows(0).Item("DURABILITY").ToString
            Else
                hDURABILITY = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("CLEANLINESS")) Then
                hCLEANLINESS = dt.Tables(0).Rows(0).Item("CLEANLINESS").ToString
            Else
                hCLEANLINESS = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("VENTILATION")) Then
                hVENTILATION = dt.Tables(0).Rows(0).Item("VENTILATION").ToString
            Else
                hVENTILATION = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("LIGHT")) Then
                hLIGHT = dt.Tables(0).Rows(0).Item("LIGHT").ToString
            Else
                hLIGHT = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("WATERTM")) Then
                hWATERTM = dt.Tables(0).Rows(0).Item("WATERTM").ToString
            Else
                hWATERTM = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("MFOOD")) Then
                hMFOOD = dt.Tables(0).Rows(0).Item("MFOOD").ToString
            Else
                hMFOOD = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("BCONTROL")) Then
                hBCONTROL = dt.Tables(0).Rows(0).Item("BCONTROL").ToString
            Else
                hBCONTROL = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("ACONTROL")) Then
                hACONTROL = dt.Tables(0).Rows(0).Item("ACONTROL").ToString
            Else
                hACONTROL = ""
            End If
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("CHEMICAL")) Then
                hCHEMICAL = dt.Tables(0).Rows(0).Item("CHEMICAL").ToString
            Else
                hCHEMICAL = ""
            End If
            ' OUTDATE is read as yyyyMMdd, and 543 is added to its first four digits before
            ' parsing. For example, "20230115" becomes "25660115", which displays as 15/01/2566.
            ' Blank text leaves txtOUTDATE and Panel1 unchanged.
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("OUTDATE")) Then
                If Trim(CStr(dt.Tables(0).Rows(0).Item("OUTDATE"))) <> "" Then
                    ' Panel1 is only ever made visible here and is not hidden when a later record
                    ' has no OUTDATE.
                    Panel1.Visible = True
                    txtOUTDATE.Text = DateTime.ParseExact((CDbl(dt.Tables(0).Rows(0).Item("OUTDATE").ToString.Substring(0, 4))) + 543 & dt.Tables(0).Rows(0).Item("OUTDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            Else
                txtOUTDATE.Text = ""
            End If

            Dim HOUSEId As String = ""
            ' USER_REC is turned into a name for the last-updated label. If it is null, the label
            ' ends with an empty name.
            If Not IsDBNull(dt.Tables(0).Rows(0).Item("USER_REC")) Then
                HOUSEId = Lc_Business.SELECT_NAME_USERID(CStr(dt.Tables(0).Rows(0).Item("USER_REC")))
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("CODE_ID")) Then
                Label29.Text = dt.Tables(0).Rows(0).Item("CODE_ID").ToString
            Else
                Label29.Text = ""
            End If

            If Not IsDBNull(dt.Tables(0).Rows(0).Item("FAMILY_VOLA")) Then
                ' FAMILY_VOLA is stored as an id and shown as the name returned by
                ' SELECT_NAME_PID.
                txtFamilyVola.Text = Lc_Business.SELECT_NAME_PID(CStr(dt.Tables(0).Rows(0).Item("FAMILY_VOLA")))
            Else
                txtFamilyVola.Text = ""
            End If
            ' Receives CODE_ID as shown in Label29, which is an empty string when the column is
            ' null.
            LoadValidateResult(Label29.Text)

            ' D_UPDATE's first fourteen characters are parsed as yyyyMMddHHmmss after 543 is added
            ' to the year. For example, "20230115093000" shows as 15 Jan 2566 09:30:00, with the
            ' month name taken from the current culture.
            Label26.Text = "ปรับปรุงข้อมูลเมื่อ " & DateTime.ParseExact((CDbl(dt.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4))) + 543 & dt.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & " โดย " & HOUSEId
            CheckSani()

            ' ChkData is set to True before CheckData runs, so CheckData sees it as already set.
            ChkData = True
            CheckData()

            ' Persons in the same house are listed youngest first (BIRTH DESC). The row count
            ' appears in the tab title.
            Dim dt2 As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HID = '" & hHID & "' AND STATUS_AF <> '8' ORDER BY BIRTH DESC ")
            If dt2.Tables(0).Rows.Count > 0 Then
                DisplayData2(dt2)
                TabPage4.Text = "จำนวนคนในบ้าน (" & dt2.Tables(0).Rows.Count.ToString & ")"
                ' cmdOUTDATE is enabled only when the house has no listed persons.
                cmdOUTDATE.Enabled = False
            Else
                TabPage4.Text = "จำนวนคนในบ้าน (0)"
                ListView2.Items.Clear()
                cmdOUTDATE.Enabled = True
            End If
            cmdMap.Enabled = True
            ' CInt(hVILLAGE) formats the village number without leading zeros. The tambon, amphur
            ' and province names are each looked up from the h* codes set above.
            Label27.Text = "บ้านเลขที่ " & hHOUSE & " หมู่ที่ " & CInt(hVILLAGE).ToString("#0") & " ต." & Lc_Business.SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) & " อ." & Lc_Business.SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR) & " จ." & Lc_Business.SELECT_NAME_PROVINCE(hCHANGWAT)
            Label28.Text = Label27.Text
            ' Marks that a stored record is loaded. The add-person and sanitation buttons that
            ' ClearData disabled are enabled again here.
            tmpupdate = True
            cmdAddPerson.Enabled = True
            cmdSanitation.Enabled = True
            ShowHouseType()
            ShowDataMosquito()
        End If
    End Sub

    ''' <summary>
    ''' HTYPE is used directly as the combo index, so "2" selects the third item. Without a row,
    ''' index 0 is selected and tmpHTYPE_Update is False, which records whether a house-type row
    ''' already exists.
    ''' </summary>
    Private Sub ShowHouseType()
        Dim dt As DataSet = Lc_Business.SELECT_DATA("n_house_type", "WHERE HID = '" & hHID & "'")
        If dt.Tables(0).Rows.Count > 0 Then
            txtHOME_TYPE.Text = CStr(dt.Tables(0).Rows(0).Item("HTYPE"))
            cboHTYPE.SelectedIndex = CInt(txtHOME_TYPE.Text)
            tmpHTYPE_Update = True
        Else
            txtHOME_TYPE.Text = "0"
            cboHTYPE.SelectedIndex = CInt(txtHOME_TYPE.Text)
            tmpHTYPE_Update = False
        End If
    End Sub
    ''' <summary>
    ''' Click and ItemSelectionChanged both run ListView1Action, so one selection can load the
    ''' record more than once.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' This event also fires for items being deselected, and each firing reruns the full load using
    ''' the items still selected.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub
End Class
