' A Windows Forms screen for newborn records that finds the linked person by PID, HN, encoded CID
' or a name-search dialog. On load it fills the prename combo, shows the shared birth date sBDATE
' with a 543-year shift and computes an age, then, if sROWID_NB is set, reads the m_newborn row
' and its m_person row. Each lookup that finds exactly one person stores the CID column value in
' tmpCID and calls SearchData. A miss either clears the form or, for CID, offers add mode through
' tmpAdd. Most handlers then call CheckDATA, and Ctrl+S calls SaveData; every SQL filter is built
' by concatenation with SqlText escaping.
Partial Public Class frmNewborn
    Inherits System.Windows.Forms.Form

    Private Sub frmNewborn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only the Ctrl plus S combination reaches SaveData; every other key reaches no code in
        ' this handler.
        If e.KeyCode = Keys.S AndAlso e.Control Then
            SaveData()
        End If
    End Sub
    Private Sub frmNewborn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        Dim txtDateAsString As String
        Dim DiffY, DiffM, DiffD As Integer
        Dim ReturnY As String
        Dim D1 As Date
        Dim ts As TimeSpan
        Dim dt As DateTime

        ' The cursor starts in the CID box, the first field of the lookup chain.
        txtCID.Select()

        cmdDetail.Enabled = False
        chkNoCID.Visible = True
        lblCIDError.Visible = False

        ' An empty filter is passed to SELECT_PRENAME; the combo is bound only when rows come
        ' back, and index 0 selects the first prename.
        ds = ClsBusiness.Lc_Business.SELECT_PRENAME("")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPrename
                .DataSource = ds.Tables(0)
                .DisplayMember = "PRENAME"
                .ValueMember = "PRENAME_CODE"
                .SelectedIndex = 0
            End With
        End If

        If sBDATE <> "" Then
            ' sBDATE is read as yyyyMMdd and needs at least 8 characters. The year part is added
            ' numerically to 543 and the rest is appended, e.g. "20230115" gives 2566 & "0115" =
            ' "25660115", which is then parsed under CurrentCulture.
            txtDateAsString = ((sBDATE.ToString.Substring(0, 4)) + 543) & sBDATE.ToString.Substring(4, 4)

            txtBIRTH.Text = DateTime.ParseExact(txtDateAsString, "yyyyMMdd",
                          System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")

            ' The dd/MM/yyyy text is what CheckDate validates; only a passing date gets the longer
            ' "d MMM yyyy" display and an age.
            If CheckDate(DateTime.ParseExact(txtDateAsString, "yyyyMMdd",
                          System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then

                txtBIRTH.Text = DateTime.ParseExact(txtDateAsString, "yyyyMMdd", _
                          System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                D1 = DateTime.ParseExact(txtDateAsString, "yyyyMMdd",
                                System.Globalization.CultureInfo.CurrentCulture)

                DiffY = 0
                DiffM = 0
                DiffD = 0
                ReturnY = Nothing

                ' Age is computed only for a birth date before now; otherwise the age box shows
                ' the invalid-date message.
                If D1 < Date.Now Then
                    ts = Date.Now - D1
                    ' The difference in ticks is turned into a date counted from 1 January of year
                    ' 1, so subtracting 1 from year, month and day gives the elapsed parts.
                    ' Example: 400 days gives 0002-02-05, which becomes 1 year, 1 month, 4 days;
                    ' month lengths follow year 1, not the actual birth months.
                    dt = New DateTime(ts.Ticks)

                    DiffY = dt.Year - 1
                    DiffM = dt.Month - 1
                    DiffD = dt.Day - 1
                    txtAGE.Text = DiffY.ToString & " ปี " & DiffM.ToString & " เดือน " & DiffD.ToString & " วัน "

                    ' The age parts are also kept as strings in tmpAge, tmpAgeM and tmpAgeD for
                    ' use by other members of the class.
                    tmpAge = DiffY.ToString
                    tmpAgeM = DiffM.ToString
                    tmpAgeD = DiffD.ToString

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If

            Else
                ' Reached when CheckDate rejects the converted birth date.
                txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
        End If

        ' A non-blank sROWID_NB means an existing newborn record is being edited; otherwise the
        ' form goes into add mode.
        If sROWID_NB <> "" Then

            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_newborn", "WHERE ROWID = '" & SqlText(sROWID_NB) & "'")

            If ds.Tables(0).Rows.Count > 0 Then
                txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("MPID")) Then
                    ' mPID is only assigned when MPID is not null, so a null column leaves its
                    ' previous value.
                    mPID = ds.Tables(0).Rows(0).Item("MPID")
                End If
                ' This person lookup by PID has no STATUS_AF filter, unlike the key-driven lookups
                ' below.
                Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'")
                ' With exactly one match the person is loaded. With several, an error is shown,
                ' but the newborn fields below are still filled. With none, the form is cleared
                ' and the method returns before any newborn field is copied.
                If ds1.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds1.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds1.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If

                ' Each optional column is copied only when not DBNull, so a null leaves whatever
                ' the text box already held.
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("BTIME")) Then
                    txtBTIME.Text = ds.Tables(0).Rows(0).Item("BTIME")
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTHNO")) Then
                    txtBIRTHNO.Text = ds.Tables(0).Rows(0).Item("BIRTHNO")
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("BWEIGHT")) Then
                    txtBWEIGHT.Text = ds.Tables(0).Rows(0).Item("BWEIGHT")
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("ASPHYXIA")) Then
                    txtASPHYXIA.Text = ds.Tables(0).Rows(0).Item("ASPHYXIA")
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("VITK")) Then
                    txtVITK.Text = ds.Tables(0).Rows(0).Item("VITK")
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("TSH")) Then
                    txtTSH.Text = ds.Tables(0).Rows(0).Item("TSH")
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0).Item("TSHRESULT")) Then
                    txtTSHRESULT.Text = ds.Tables(0).Rows(0).Item("TSHRESULT")
                End If

                ' checkNB runs only after all newborn fields have been filled.
                checkNB()


                ' D_UPDATE is read as yyyyMMddHHmmss and needs at least 14 characters. The year
                ' gets the same 543 shift, and Substring(4, 10) keeps MMddHHmmss, e.g.
                ' "20240301093015" becomes "25670301093015".
                lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & DateTime.ParseExact(((ds.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss",
                          System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss")
            End If

        Else
            ' No newborn row id, so later saving treats the record as new.
            tmpAdd = True
        End If
    End Sub
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim ds As DataSet
        Try
            ' Enter with a PID searches m_person, skipping rows whose STATUS_AF is '8'; Enter on
            ' an empty box moves focus on to HN.
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try

        ' This runs for every key press in the box, not just Enter, except when a failed search
        ' has already returned.
        CheckDATA()
    End Sub
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim ds As DataSet
        Try
            ' Same pattern as the PID lookup but by HN; an empty box passes focus to CID.
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
        CheckDATA()
    End Sub

    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim ds As DataSet
        Dim newCID As String
        Try
            If e.KeyCode = Keys.Enter Then
                ' tmpEnter marks that Enter already ran the CID lookup, so the Leave handler does
                ' not repeat it.
                tmpEnter = True
                ' Underscores and spaces are stripped so an unfilled mask counts as empty; in that
                ' case focus moves to the name box.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The cleaned CID is passed through ModEnCrypt.Encode before matching, so the
                    ' CID column is compared in its encoded form, and tmpCID receives that stored
                    ' value.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' Answering Yes switches to add mode. It locks PID, HN, birth date and
                        ' age, keeps the typed CID, clears PID and HN, and moves focus to prename.
                        ' Answering No returns without calling CheckDATA.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & Chr(13) & Chr(10) & _
                            "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            newCID = ""
                            newCID = txtCID.Text
                            tmpAdd = True

                            txtPID.Enabled = False
                            txtHN.Enabled = False
                            txtBIRTH.Enabled = False
                            txtAGE.Enabled = False

                            txtCID.Text = newCID
                            txtPID.Text = ""
                            txtHN.Text = ""
                            txtPrename.Select()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
                ' Here CheckDATA runs only after Enter, unlike the PID and HN handlers.
                CheckDATA()
            End If


        Catch ex As Exception

        End Try

    End Sub

    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        Dim ds As DataSet
        Dim newCID As String

        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            ' The lookup on leaving the CID box runs only when Enter has not already set tmpEnter.
            ' Its add branch matches the Enter handler but leaves focus where the user sent it.
            If tmpEnter = False Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ " & _
                        "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        newCID = ""
                        newCID = txtCID.Text
                        tmpAdd = True

                        txtPID.Enabled = False
                        txtHN.Enabled = False
                        txtBIRTH.Enabled = False
                        txtAGE.Enabled = False

                        txtCID.Text = newCID
                        txtPID.Text = ""
                        txtHN.Text = ""

                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If

        CheckDATA()
    End Sub

    Private Sub txtPrename_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrename.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtName.Select()
                ' The sex is looked up from the typed prename after focus moves on to the name
                ' box.
                txtSEX.Text = ClsBusiness.Lc_Business.SELECT_SEX(txtPrename.Text)
                CheckDATA()
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub txtPrename_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrename.Leave

        CheckDATA()
    End Sub
    Private Sub cboPrename_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrename.SelectionChangeCommitted
        txtSEX.Text = ClsBusiness.Lc_Business.SELECT_SEX(txtPrename.Text)
        ' SelectedValue is the PRENAME_CODE bound in Load, so the code, not the display text, goes
        ' into txtPrename.
        txtPrename.Text = cboPrename.SelectedValue
        CheckDATA()
        txtName.Select()
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Dim ds As DataSet
        Dim F As frmNameSearch
        Try

            If e.KeyCode = Keys.Enter Then

                ' The name-search dialog is offered only when no PID or CID is entered, SearchForm
                ' is empty and the form is not in add mode.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" And tmpAdd = False Then
                    If txtName.Text <> "" Then
                        ' vName carries the typed name into frmNameSearch and is cleared after the
                        ' dialog closes. pPID is then read as the chosen person.
                        vName = txtName.Text
                        F = New frmNameSearch
                        F.ShowDialog()
                        vName = ""
                        If pPID <> "" Then
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ' This return skips both the move to the last-name box and
                                ' CheckDATA.
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' Focus moves to the last name after Enter whether or not a search ran.
                txtLName.Select()
            End If
        Catch ex As Exception

        End Try
        CheckDATA()
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so the value can sit inside a quoted SQL literal, e.g.
    ''' O'Neil\x becomes O''Neil\\x; Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
