' Prepares the accident entry form when it opens. It fills eight lookup combo boxes from their l_*
' tables and looks up an existing m_accident row, first by ModVariable.pROWID and otherwise by
' ModVariable.sSEQ. Any row found is copied into the shared ModVariable.ac* fields, and the text
' boxes are then filled from those fields. A stored CODE_ID is shown in lblErrorCode and passed to
' LoadValidateResult. CheckData runs last, once every box holds its value.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Class frmAccident
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Work is done in three stages: lookup lists first, then the record load into ModVariable,
    ''' then copying ModVariable into the text boxes. The boxes read only ModVariable, so a row must
    ''' be copied there before they are filled.
    ''' </summary>
    Private Sub frmAccident_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts with no error code, so the label keeps text only when a loaded row carries a
        ' non-null CODE_ID.
        lblErrorCode.Text = ""
        ' Defaults the date to the server's current time, which must come as exactly 14 digits in
        ' yyyyMMddHHmmss form or ParseExact throws. A stored accident time later replaces this
        ' value.
        txtDATE_AE.Text = DateTime.ParseExact(Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        ' Each lookup query returns a display column "CODE = description" under the description's
        ' own name, plus the raw code as the bound value. For example, code "01 " with description
        ' "X" shows as "01 = X", with TRIM removing the code's padding.
        Dim dsAETYPE As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(AETYPE_CODE),' = ',AETYPE_DESC_TH) AS AETYPE_DESC_TH,AETYPE_CODE", "l_aetype", "ORDER BY AETYPE_CODE")
        ' With an empty table the combo is left unbound and keeps no selection.
        If dsAETYPE.Tables(0).Rows.Count > 0 Then
            With cboAETYPE
                .DataSource = dsAETYPE.Tables(0)
                .DisplayMember = "AETYPE_DESC_TH"
                .ValueMember = "AETYPE_CODE"
                ' Selects the first code in ORDER BY order, so every filled list opens on its
                ' lowest code rather than on no selection.
                .SelectedIndex = 0
            End With
        End If
        Dim dsAEPLACE As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(AEPLACE_CODE),' = ',AEPLACE_DESC) AS AEPLACE_DESC,AEPLACE_CODE", "l_aeplace", "ORDER BY AEPLACE_CODE")
        If dsAEPLACE.Tables(0).Rows.Count > 0 Then
            With cboAEPLACE
                .DataSource = dsAEPLACE.Tables(0)
                .DisplayMember = "AEPLACE_DESC"
                .ValueMember = "AEPLACE_CODE"
                .SelectedIndex = 0
            End With
        End If
        Dim dsTYPEIN_AE As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(TYPEIN_AE_CODE),' = ',TYPEIN_AE_DESC) AS TYPEIN_AE_DESC,TYPEIN_AE_CODE", "l_typein_ae", "ORDER BY TYPEIN_AE_CODE")
        If dsTYPEIN_AE.Tables(0).Rows.Count > 0 Then
            With cboTYPEIN_AE
                .DataSource = dsTYPEIN_AE.Tables(0)
                .DisplayMember = "TYPEIN_AE_DESC"
                .ValueMember = "TYPEIN_AE_CODE"
                .SelectedIndex = 0
            End With
        End If
        Dim dsVEHICLE As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(VEHICLE_CODE),' = ',VEHICLE_DESC) AS VEHICLE_DESC,VEHICLE_CODE", "l_vehicle", "ORDER BY VEHICLE_CODE")
        If dsVEHICLE.Tables(0).Rows.Count > 0 Then
            With cboVEHICLE
                .DataSource = dsVEHICLE.Tables(0)
                .DisplayMember = "VEHICLE_DESC"
                .ValueMember = "VEHICLE_CODE"
                .SelectedIndex = 0
            End With
        End If
        Dim dsURGENCY As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(URGENCY_CODE),' = ',URGENCY_DESC) AS URGENCY_DESC,URGENCY_CODE", "l_urgency", "ORDER BY URGENCY_CODE")
        If dsURGENCY.Tables(0).Rows.Count > 0 Then
            With cboURGENCY
                .DataSource = dsURGENCY.Tables(0)
                .DisplayMember = "URGENCY_DESC"
                .ValueMember = "URGENCY_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' The three COMA_* lists follow the same display and value pattern as the lists above,
        ' each from its own l_coma_* table.
        Dim dsCOMA_EYE As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(COMA_EYE_CODE),' = ',COMA_EYE_DESC) AS COMA_EYE_DESC,COMA_EYE_CODE", "l_coma_eye", "ORDER BY COMA_EYE_CODE")
        If dsCOMA_EYE.Tables(0).Rows.Count > 0 Then
            With cboCOMA_EYE
                .DataSource = dsCOMA_EYE.Tables(0)
                .DisplayMember = "COMA_EYE_DESC"
                .ValueMember = "COMA_EYE_CODE"
                .SelectedIndex = 0
            End With
        End If
        Dim dsCOMA_SPEAK As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(COMA_SPEAK_CODE),' = ',COMA_SPEAK_DESC) AS COMA_SPEAK_DESC,COMA_SPEAK_CODE", "l_coma_speak", "ORDER BY COMA_SPEAK_CODE")
        If dsCOMA_SPEAK.Tables(0).Rows.Count > 0 Then
            With cboCOMA_SPEAK
                .DataSource = dsCOMA_SPEAK.Tables(0)
                .DisplayMember = "COMA_SPEAK_DESC"
                .ValueMember = "COMA_SPEAK_CODE"
                .SelectedIndex = 0
            End With
        End If
        Dim dsCOMA_MOVEMENT As DataSet = Lc_Business.SELECT_TABLE("CONCAT(TRIM(COMA_MOVEMENT_CODE),' = ',COMA_MOVEMENT_DESC) AS COMA_MOVEMENT_DESC,COMA_MOVEMENT_CODE", "l_coma_movement", "ORDER BY COMA_MOVEMENT_CODE")
        If dsCOMA_MOVEMENT.Tables(0).Rows.Count > 0 Then
            With cboCOMA_MOVEMENT
                .DataSource = dsCOMA_MOVEMENT.Tables(0)
                .DisplayMember = "COMA_MOVEMENT_DESC"
                .ValueMember = "COMA_MOVEMENT_CODE"
                .SelectedIndex = 0
            End With
        End If

        Dim ds As DataSet
        ' A non-empty ROWID wins over SEQ, and the SEQ lookup runs only when ROWID is empty.
        If ModVariable.pROWID <> "" Then
            ' The key is escaped and wrapped in single quotes because it is concatenated straight
            ' into the WHERE text.
            ds = Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE ROWID = '" & MySqlHelper.EscapeString(ModVariable.pROWID) & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                ' Only the first matching row is read. If no row matches, the ac* fields keep
                ' whatever values they already held, and those values still reach the text boxes
                ' below.
                ModVariable.acDATETIME_AE = ds.Tables(0).Rows(0).Item("DATETIME_AE")
                ModVariable.acAETYPE = ds.Tables(0).Rows(0).Item("AETYPE")
                ModVariable.acAEPLACE = ds.Tables(0).Rows(0).Item("AEPLACE")
                ModVariable.acTYPEIN_AE = ds.Tables(0).Rows(0).Item("TYPEIN_AE")
                ModVariable.acTRAFFIC = ds.Tables(0).Rows(0).Item("TRAFFIC")
                ModVariable.acVEHICLE = ds.Tables(0).Rows(0).Item("VEHICLE")
                ModVariable.acALCOHOL = ds.Tables(0).Rows(0).Item("ALCOHOL")
                ModVariable.acNACROTIC_DRUG = ds.Tables(0).Rows(0).Item("NACROTIC_DRUG")
                ModVariable.acBELT = ds.Tables(0).Rows(0).Item("BELT")
                ModVariable.acHELMET = ds.Tables(0).Rows(0).Item("HELMET")
                ModVariable.acAIRWAY = ds.Tables(0).Rows(0).Item("AIRWAY")
                ModVariable.acSTOPBLEED = ds.Tables(0).Rows(0).Item("STOPBLEED")
                ModVariable.acSPLINT = ds.Tables(0).Rows(0).Item("SPLINT")
                ModVariable.acFLUID = ds.Tables(0).Rows(0).Item("FLUID")
                ModVariable.acURGENCY = ds.Tables(0).Rows(0).Item("URGENCY")
                ModVariable.acCOMA_EYE = ds.Tables(0).Rows(0).Item("COMA_EYE")
                ModVariable.acCOMA_SPEAK = ds.Tables(0).Rows(0).Item("COMA_SPEAK")
                ModVariable.acCOMA_MOVEMENT = ds.Tables(0).Rows(0).Item("COMA_MOVEMENT")


                ' CODE_ID can be NULL, so it is checked before being shown and handed to
                ' LoadValidateResult.
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("CODE_ID")) Then
                    lblErrorCode.Text = ds.Tables(0).Rows(0).Item("CODE_ID")
                    LoadValidateResult(lblErrorCode.Text)
                End If

            End If
        Else
            ' Looks up by sequence instead, skipping rows whose STATUS_AF is '8'.
            If ModVariable.sSEQ <> "" Then
                Dim rs As DataSet = Lc_Business.SELECT_TABLE("*", "m_accident", " WHERE SEQ = '" & MySqlHelper.EscapeString(ModVariable.sSEQ) & "' AND STATUS_AF <> '8'")
                If rs.Tables(0).Rows.Count > 0 Then
                    ModVariable.acDATETIME_AE = rs.Tables(0).Rows(0).Item("DATETIME_AE")
                    ModVariable.acAETYPE = rs.Tables(0).Rows(0).Item("AETYPE")
                    ModVariable.acAEPLACE = rs.Tables(0).Rows(0).Item("AEPLACE")
                    ModVariable.acTYPEIN_AE = rs.Tables(0).Rows(0).Item("TYPEIN_AE")
                    ModVariable.acTRAFFIC = rs.Tables(0).Rows(0).Item("TRAFFIC")
                    ModVariable.acVEHICLE = rs.Tables(0).Rows(0).Item("VEHICLE")
                    ModVariable.acALCOHOL = rs.Tables(0).Rows(0).Item("ALCOHOL")
                    ModVariable.acNACROTIC_DRUG = rs.Tables(0).Rows(0).Item("NACROTIC_DRUG")
                    ModVariable.acBELT = rs.Tables(0).Rows(0).Item("BELT")
                    ModVariable.acHELMET = rs.Tables(0).Rows(0).Item("HELMET")
                    ModVariable.acAIRWAY = rs.Tables(0).Rows(0).Item("AIRWAY")
                    ModVariable.acSTOPBLEED = rs.Tables(0).Rows(0).Item("STOPBLEED")
                    ModVariable.acSPLINT = rs.Tables(0).Rows(0).Item("SPLINT")
                    ModVariable.acFLUID = rs.Tables(0).Rows(0).Item("FLUID")
                    ModVariable.acURGENCY = rs.Tables(0).Rows(0).Item("URGENCY")
                    ModVariable.acCOMA_EYE = rs.Tables(0).Rows(0).Item("COMA_EYE")
                    ModVariable.acCOMA_SPEAK = rs.Tables(0).Rows(0).Item("COMA_SPEAK")
                    ModVariable.acCOMA_MOVEMENT = rs.Tables(0).Rows(0).Item("COMA_MOVEMENT")


                    If Not IsDBNull(rs.Tables(0).Rows(0).Item("CODE_ID")) Then
                        lblErrorCode.Text = rs.Tables(0).Rows(0).Item("CODE_ID")
                        LoadValidateResult(lblErrorCode.Text)
                    End If
                End If
            End If
        End If

        ' The stored value needs at least 14 characters. The first four characters are added to
        ' the number 543, and the next ten are appended. For example, "20240315143000" becomes
        ' 2567 & "0315143000", giving "25670315143000", which is then parsed under the current
        ' culture. The year shown therefore depends on that culture's calendar.
        If ModVariable.acDATETIME_AE <> "" Then
            txtDATE_AE.Text = DateTime.ParseExact((ModVariable.acDATETIME_AE.ToString.Substring(0, 4) + 543) & ModVariable.acDATETIME_AE.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            ' Repeats the same shifted parse and keeps only the time part.
            txtTIME_AE.Text = DateTime.ParseExact((ModVariable.acDATETIME_AE.ToString.Substring(0, 4) + 543) & ModVariable.acDATETIME_AE.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("HH:mm:ss")
        End If
        ' These assignments run whether or not a row was found, so on a new entry the boxes show
        ' the current ModVariable values.
        txtAETYPE.Text = ModVariable.acAETYPE
        txtAEPLACE.Text = ModVariable.acAEPLACE
        txtTYPEIN_AE.Text = ModVariable.acTYPEIN_AE
        txtTRAFFIC.Text = ModVariable.acTRAFFIC
        txtVEHICLE.Text = ModVariable.acVEHICLE
        txtALCOHOL.Text = ModVariable.acALCOHOL
        txtNACROTIC_DRUG.Text = ModVariable.acNACROTIC_DRUG
        txtBELT.Text = ModVariable.acBELT
        txtHELMET.Text = ModVariable.acHELMET
        txtAIRWAY.Text = ModVariable.acAIRWAY
        txtSTOPBLEED.Text = ModVariable.acSTOPBLEED
        txtSPLINT.Text = ModVariable.acSPLINT
        txtFLUID.Text = ModVariable.acFLUID
        txtURGENCY.Text = ModVariable.acURGENCY
        txtCOMA_EYE.Text = ModVariable.acCOMA_EYE
        txtCOMA_SPEAK.Text = ModVariable.acCOMA_SPEAK
        txtCOMA_MOVEMENT.Text = ModVariable.acCOMA_MOVEMENT

        ' Runs after every box is filled, so it sees the loaded or carried-over values.
        CheckData()

    End Sub

End Class
