' Looks up a person record for the chronic-disease form, fills the person fields, shows a photo
' and lists that person's chronic entries. A CID typed and confirmed with Enter (or on leaving the
' box) is encoded with ModEnCrypt, matched against m_person, and the matching stored CID goes into
' tmpCID. A name search through frmNameSearch instead yields pPID, which is mapped to tmpCID the
' same way. SearchData then reads tmpCID and drives ShowDataPID, the image loaders and SearchVola.
' The flags tmpEnter and tmpShowData are shared between the handlers to decide whether a lookup or
' a list refresh runs again.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class frmChronic
    Inherits System.Windows.Forms.Form

    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Reset so that SearchData will reload the chronic list; tmpEnter tells the Leave
                ' handler that Enter already did the lookup.
                tmpShowData = False
                tmpEnter = True
                ' The masked box pads with "_" and spaces, so both are stripped before deciding
                ' the CID is blank; a blank CID hands focus to the name search instead of
                ' querying.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                    Exit Sub
                End If

                Dim mSql As String = "CID"
                Dim mTable As String = "m_person"
                ' CID is stored encoded, so the typed digits are encoded before comparison;
                ' STATUS_AF '8' rows are excluded here and in every query below.
                Dim mWhere As String = "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8'"
                Dim ds As DataSet = Lc_Business.SELECT_TABLE(mSql, mTable, mWhere)
                If ds.Tables(0).Rows.Count = 1 Then
                    ' Keeps the CID exactly as stored (still encoded), because SearchData compares
                    ' tmpCID to the column directly.
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()

                    Exit Sub
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & _
                                     "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        ' ClearData empties txtCID, so the typed value is saved first and written
                        ' back after the add dialog closes.
                        Dim chkCID As String = ""
                        chkCID = txtCID.Text
                        ' vCID, vAddPerson and the cleared pPID are read by frmPersonAdd while it
                        ' is open; they are reset once ShowDialog returns.
                        vCID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        vAddPerson = "1"
                        pPID = ""
                        Dim f As New frmPersonAdd
                        f.ShowDialog()

                        vCID = ""
                        txtCID.Text = chkCID
                        vAddPerson = ""
                        ' Unlike the query above, the restored text is encoded without stripping
                        ' the mask characters before the reload.
                        tmpCID = ModEnCrypt.Encode(txtCID.Text)
                        SearchData()
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same CID lookup as the Enter handler, but only when Enter has not already done it
    ''' (tmpEnter still False). Any exception here is not caught.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim mSql As String = "CID"
            Dim mTable As String = "m_person"
            Dim mWhere As String = "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' "
            Dim ds As DataSet = Lc_Business.SELECT_TABLE(mSql, mTable, mWhere)
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()

                Exit Sub
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ " & _
                                 "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    ' On this path the add dialog is opened without setting vCID or vAddPerson and
                    ' without reloading the person afterwards.
                    Dim chkCID As String = ""
                    chkCID = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim f As New frmPersonAdd
                    f.ShowDialog()
                    Exit Sub
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' Name search is offered only when no person is loaded (no PID or CID) and
                ' SearchForm is empty; otherwise Enter does nothing.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtName.Text = "" Then
                        ' frmNameSearch reads vName and is expected to leave the chosen person's
                        ' PID in pPID; an empty pPID means nothing was picked.
                        vName = txtName.Text
                        Dim f As New frmNameSearch
                        f.ShowDialog()
                        vName = ""
                        If Not pPID = "" Then

                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                ' The person is resolved by PID, but SearchData works by CID, so
                                ' the stored CID is carried over through tmpCID.
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()

                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub

                            End If

                        End If

                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the first-name search, passing both the first name and the last name to
    ''' frmNameSearch.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtLName.Text = "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim f As New frmNameSearch
                        f.ShowDialog()
                        vLname = ""
                        If Not pPID = "" Then
                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()

                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' Reached only when a single match was loaded or nothing was picked; the
                        ' early exits above leave pPID set.
                        pPID = ""

                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reloads the person whose stored CID equals tmpCID, fills the read-only fields, then
    ''' refreshes the chronic list, photo and SearchVola. Focus always ends on txtDATE_DIAG, even
    ''' when no row matches.
    ''' </summary>
    Private Sub SearchData()
        ClearData()

        ' tmpCID must hold the CID in its stored, encoded form; the handlers set it that way
        ' before calling.
        Dim Where As String = "WHERE CID = '" & MySqlHelper.EscapeString(tmpCID) & "' AND STATUS_AF <> '8' "
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", Where)

        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            Dim tmpNAME As String
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("CID")).ToString
                ' From here tmpCID holds the decoded text, not the stored form.
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                tmpNAME = ds.Tables(0).Rows(0)("PRENAME").ToString
                ' PRENAME holds a code that is turned into display text and put in front of the
                ' first name.
                tmpNAME = Lc_Business.SELECT_NAME_PRENAME(tmpNAME)
            Else
                tmpNAME = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = tmpNAME & ModEnCrypt.Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                ' Only codes "1" and "2" get a label; any other value leaves txtSex empty from
                ' ClearData.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            Dim tmpYear As String
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is yyyyMMdd; 543 is added to the year before parsing with the current
                ' culture, e.g. "19800115" becomes "25230115". The parse therefore relies on the
                ' current culture's calendar.
                tmpYear = ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                If CheckDate(Date.ParseExact(tmpYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = Date.ParseExact(tmpYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim MyBirthDay As Date = Date.ParseExact(tmpYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim d1, d2 As Integer
                    Dim d3 As String
                    Dim d4 As Integer
                    d1 = 0
                    d2 = 0
                    d3 = Nothing
                    d4 = 0
                    If MyBirthDay < Now Then
                        ' The elapsed time is turned into a DateTime counted from 1 January of
                        ' year 1, so Year-1, Month-1 and Day-1 give years, months and days.
                        ' Example: 400 days becomes 5 February of year 2, shown as 1 year, 1
                        ' month, 4 days. Months are counted along that year-1 calendar, not from
                        ' the birth month.
                        Dim span As TimeSpan = Now - MyBirthDay
                        Dim date1 As DateTime = New DateTime(span.Ticks)
                        d1 = date1.Year - 1
                        d2 = date1.Month - 1
                        d4 = date1.Day - 1

                        txtAGE.Text = d1.ToString & " ปี " & d2.ToString & " เดือน " & d4.ToString & " วัน "
                        tmpAge = d1.ToString
                        tmpAgeM = d2.ToString
                        tmpAgeD = d4.ToString

                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"

                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            cmdAdd.Enabled = True
            cmdSave.Enabled = False
            cmdDel.Enabled = False


            ' The lookup handlers clear tmpShowData, so the chronic list is rebuilt on each new
            ' person load.
            If tmpShowData = False Then
                ShowDataPID()
            End If
            ' With vImage "0", photos are files under PicPer, tried in order: PID .png, PID .jpg,
            ' CID .png, CID .jpg. If none exists, a default picture is chosen by the SEX column.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")

                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                ElseIf ds.Tables(0).Rows(0)("SEX") = "1" Then
                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                End If
            Else
                ' Otherwise the photo comes from the database through ShowImage.
                ShowImage()
            End If

            SearchVola()
        End If
        txtDATE_DIAG.Select()

    End Sub
    ''' <summary>
    ''' Loads the person's photo bytes from m_image_person by the decoded CID shown in txtCID. When
    ''' a row exists the method returns even if decoding fails, so no default picture replaces it;
    ''' with no row, the default follows tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim mSql As String = "IMG"
        Dim mTable As String = " m_image_person "
        Dim mWhere As String = " WHERE CID  = '" & MySqlHelper.EscapeString(txtCID.Text) & "'"
        Dim mds As DataSet = Lc_Business.SELECT_TABLE(mSql, mTable, mWhere)
        If mds.Tables(0).Rows.Count > 0 Then
            Try
                Dim mbyte() As Byte = CType(mds.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As New MemoryStream(mbyte)
                Dim img As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception
            End Try
            Exit Sub
        End If
        If tmpSex = "1" Then
            PictureBox1.Image = Image.FromFile(PicPer & "man.png")
        Else
            PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
        End If

    End Sub
    ''' <summary>
    ''' Lists the loaded person's chronic entries, newest diagnosis first. The LEFT JOIN on
    ''' l_chronic keeps entries whose code has no description row. Label17 shows the count with
    ''' grouping, e.g. 1234 as "1,234".
    ''' </summary>
    Private Sub ShowDataPID()
        Dim ShowDateTime As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim SQL As String = "A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_DIAG,A.CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,A.TYPEDISCH,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,DESC_E,DESC_T"
        Dim Table As String = "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_chronic D ON(A.CHRONIC = D.CODE)"
        Dim Where As String = "WHERE A.PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_DIAG DESC,NAME,LNAME "
        Dim ds As DataSet = Lc_Business.SELECT_TABLE(SQL, Table, Where)
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"


        End If
    End Sub
    ''' <summary>
    ''' Lists, across all persons, chronic entries with TYPEDISCH '03' whose CID appears in
    ''' m_nhso_check with STATUS '003'. Button2 is enabled only when rows are found.
    ''' </summary>
    Private Sub ShowDataDeath()
        Dim ShowDateTime As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim SQL As String = "A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_DIAG,A.CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,A.TYPEDISCH,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,DESC_E,DESC_T"
        Dim Table As String = "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) LEFT JOIN l_chronic D ON(A.CHRONIC = D.CODE) "
        Dim Where As String = "WHERE A.STATUS_AF <> '8' AND CID IN(SELECT PERSON_ID FROM m_nhso_check WHERE STATUS = '003') AND TYPEDISCH = '03'  ORDER BY DATE_DIAG DESC,NAME,LNAME "
        Dim ds As DataSet = Lc_Business.SELECT_TABLE(SQL, Table, Where)
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Button2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            Button2.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Clears only the person header, the list and the status labels; the chronic entry fields are
    ''' left for ClearDataCHRONIC.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""

        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtSex.Text = ""
        lblErrorCode.Text = ""

        ListView1.Items.Clear()
        Label4.Text = ""
        Label15.Text = ""
        Label9.Text = ""
    End Sub
    Private Sub ClearDataCHRONIC()
        txtDATE_DIAG.Text = ""
        txtCHRONIC.Text = ""
        txtCHRONICDESC.Text = ""
        txtHOSP_DX.Text = ""
        lblHOSP_DX.Text = ""
        txtHOSP_RX.Text = ""
        lblHOSP_RX.Text = ""
        txtDATE_DISCH.Text = ""
        txtTYPEDISCH.Text = ""
        lblErrorCode.Text = ""
        ' Needs cboTYPEDISCH to hold at least one item, or setting index 0 throws.
        cboTYPEDISCH.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Same list as ShowDataPID, but with an inner JOIN on l_chronic, so entries whose CHRONIC code
    ''' has no match are dropped. It also sets Button2 and shows a wait cursor while querying.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor

        Dim ShowDateTime As String = Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim SQL As String = "A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_DIAG,A.CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,A.TYPEDISCH,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_X,B.STATUS_AF AS STATUS_A,TYPEAREA,C.HOUSE,C.VILLAGE,DESC_E,DESC_T"
        Dim Table As String = "m_chronic A LEFT JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) JOIN l_chronic D ON(A.CHRONIC = D.CODE)"
        Dim Where As String = "WHERE A.STATUS_AF <> '8' AND A.PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' ORDER BY DATE_DIAG DESC,NAME,LNAME "
        Dim ds As DataSet = Lc_Business.SELECT_TABLE(SQL, Table, Where)
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Button2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            Button2.Enabled = False

        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
