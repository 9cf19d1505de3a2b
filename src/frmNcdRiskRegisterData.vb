' Lets a user look up one person by PID, HN, citizen ID or name, then shows that person's details,
' NCD risk registration and follow-up screenings, and builds the table behind the print button.
' Each lookup path narrows its input to one m_person row and stores that row's CID in tmpCID
' before calling SearchData. SearchData clears the form and then fills it in a fixed order: person
' fields, picture, SearchAddress, ShowData for the registration, and showDataFu for the
' follow-ups. Keys pass to and from the other dialogs through shared ModVariable fields such as
' pPID, pROWID and hHID, which are set before a dialog opens and cleared after it closes.
Imports System.IO
Public Class frmNcdRiskRegisterData

    ''' <summary>
    ''' Holds the CID of the person being shown. Lookups store the value as read from m_person,
    ''' which is the encoded form because CID queries go through ModEnCrypt.Encode. SearchData then
    ''' replaces it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in txtCID. While it is True, txtCID_Leave skips its own lookup, so
    ''' the same CID is not searched a second time when focus moves on.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX code of the shown person. SearchData sets it before it can call ShowImage, which
    ''' uses it to pick the default picture.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Elapsed years of the computed age kept as text, with months and days in the next two fields.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False

    ''' <summary>
    ''' Holds the single table that DisplayData builds for the follow-up report. cmdPrintReport1
    ''' binds its first table, so a printout reflects the last list that was displayed.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Typed as Object, so its Name and value are set through late binding when printing. The same
    ''' instance is reused for every print.
    ''' </summary>
    Private CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    ''' <summary>
    ''' Doubles each backslash and each single quote so a value can sit inside the single-quoted
    ''' literals of the WHERE strings below without closing them; for example O'Neil becomes
    ''' O''Neil. Nothing in gives Nothing out.
    ''' </summary>
    Private Function SqlEscape(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' F12 resets the form. It clears the person and screening fields and the follow-up list, then
    ''' focuses the search box chosen by ModVariable.vPSEARCH ("1" PID, "2" HN, "3" CID, "4" name).
    ''' Any other value leaves focus where it is.
    ''' </summary>
    Private Sub frmNcdRiskRegisterData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                ClearData()
                ListView1.Items.Clear()
                If ModVariable.vPSEARCH = "1" Then
                    txtPID.Select()
                ElseIf ModVariable.vPSEARCH = "2" Then
                    txtHN.Select()
                ElseIf ModVariable.vPSEARCH = "3" Then
                    txtCID.Select()
                ElseIf ModVariable.vPSEARCH = "4" Then
                    txtName.Select()
                End If
        End Select
    End Sub

    Private Sub frmNcdRiskRegisterData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The action buttons stay disabled until a lookup finds data. SearchData, ShowData and
        ' showDataFu enable them.
        cmdEdit.Enabled = False
        cmdAdd.Enabled = False
        cmdRegis.Enabled = False
        cmdPrintReport1.Enabled = False
    End Sub

    ''' <summary>
    ''' Enter in the PID box looks up m_person and skips rows whose STATUS_AF is '8'. Exactly one
    ''' match loads the person, several matches only show an error, and no match warns and clears
    ''' the form. An empty box moves focus to HN, so repeated Enter presses walk through PID, HN,
    ''' CID and name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If txtPID.Text <> "" Then
                        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlEscape(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                        ' Only a unique match is loaded, because SearchData reloads by CID and
                        ' reads just one row.
                        If ds.Tables(0).Rows.Count = 1 Then
                            tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                            SearchData()
                        ElseIf ds.Tables(0).Rows.Count > 1 Then
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ClearData()
                            Exit Sub
                        End If
                    Else
                        txtHN.Select()
                    End If

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the PID box but is keyed on HN. An empty box passes focus to
    ''' txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If txtHN.Text <> "" Then
                        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlEscape(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                        If ds.Tables(0).Rows.Count = 1 Then
                            tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                            SearchData()
                        ElseIf ds.Tables(0).Rows.Count > 1 Then
                            MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ClearData()
                            Exit Sub
                        End If
                    Else
                        txtCID.Select()
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the CID box first strips underscores and spaces, so a box holding only filler
    ''' counts as empty and focus goes to the name box. A non-empty ID is encoded with
    ''' ModEnCrypt.Encode before the query, so it is compared in the same form the lookups read back
    ''' from m_person. When nothing matches, the user may open frmPersonAdd to create the person.
    ''' Exceptions are swallowed by the empty Catch.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlEscape(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' Yes clears the form and opens the add dialog, and the form is not
                        ' reloaded afterward. No leaves the typed ID in the box.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim vcid As String = ""
                            vcid = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim frm As New frmPersonAdd
                            frm.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the CID lookup when focus leaves the box without Enter having been pressed. Tabbing
    ''' out of a filled CID box therefore still loads the person or offers to add one.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlEscape(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                        Dim vcid As String = ""
                        vcid = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim frm As New frmPersonAdd
                        frm.ShowDialog()
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name search runs only when the PID and CID boxes are empty and ModVariable.SearchForm is
    ''' empty. The typed first name reaches frmNameSearch through ModVariable.vName, which is
    ''' cleared after the dialog closes. The chosen person comes back in ModVariable.pPID and is
    ''' looked up like a typed PID.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And ModVariable.SearchForm = "" Then
                        If txtName.Text <> "" Then
                            ModVariable.vName = txtName.Text
                            Dim frm As New frmNameSearch
                            frm.ShowDialog()
                            ModVariable.vName = ""
                            ' An empty pPID means the dialog closed without a choice, so nothing
                            ' is loaded.
                            If Not ModVariable.pPID = "" Then

                                ' Only the CID of the returned row is used, because SearchData
                                ' reloads the person by CID.
                                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlEscape(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")
                                If ds.Tables(0).Rows.Count = 1 Then
                                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                    SearchData()
                                ElseIf ds.Tables(0).Rows.Count > 1 Then
                                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Else
                                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like the first-name search but passes both the first and last name to frmNameSearch.
    ''' It requires a last name and clears vLname after the dialog closes.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And ModVariable.SearchForm = "" Then
                        If txtLName.Text <> "" Then
                            ModVariable.vLname = txtLName.Text
                            ModVariable.vName = txtName.Text
                            Dim frm As New frmNameSearch
                            frm.ShowDialog()
                            ModVariable.vLname = ""
                            If Not ModVariable.pPID = "" Then

                                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlEscape(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")
                                If ds.Tables(0).Rows.Count = 1 Then
                                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                    SearchData()
                                ElseIf ds.Tables(0).Rows.Count > 1 Then
                                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                Else
                                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                            End If
                            ' This line runs after a single match was loaded or when no pick was
                            ' made; the several-match and no-match branches exit earlier and leave
                            ' pPID set. SearchData has already copied the loaded PID into pPID,
                            ' and it is cleared here once the load is done.
                            ModVariable.pPID = ""
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Central loader. It clears the form, reloads the m_person row by tmpCID and fills the person
    ''' fields, then fills the picture, address, registration and follow-up list in that order. The
    ''' order matters: SearchAddress reads hHID and pPID set here, and DisplayData builds report
    ''' text from boxes filled earlier. If no row matches, the form stays cleared.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim PRENAME = ""
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlEscape(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then

            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            ' These shared keys are read by SearchAddress and by the dialogs opened from this
            ' form.
            ModVariable.pPID = txtPID.Text
            ModVariable.hHID = ds.Tables(0).Rows(0).Item("HID").ToString

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If

            ' From here on, tmpCID holds the decoded ID rather than the stored value.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            ' PRENAME holds a code that SELECT_NAME_PRENAME turns into a title. The title is
            ' placed directly before the decoded first name, with no space between them.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                PRENAME = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(PRENAME)
            Else
                PRENAME = Nothing
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = PRENAME & ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            ' Only codes "1" and "2" set a label in txtSex.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            ' BIRTH is expected as yyyyMMdd text, and 543 is added to its year before parsing. For
            ' example, "19850412" becomes "25280412", which is parsed under the current culture,
            ' so the year is read in that culture's calendar. The date is checked with
            ' ModEnCrypt.CheckDate before it is shown.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                Dim DateString = CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim DOB As Date = Date.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                Dim CheckBirthday As Boolean = ModEnCrypt.CheckDate(DOB.ToString("dd/MM/yyyy"))
                If CheckBirthday = True Then
                    txtBIRTH.Text = Date.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim MYDate As DateTime = Date.ParseExact(DateString, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim YY As Integer = 0
                    Dim MM As Integer = 0
                    Dim DD As Integer = 0
                    Dim AGE As String = Nothing
                    If MYDate < Date.Now Then
                        ' The age comes from the elapsed time. The TimeSpan's ticks become a
                        ' DateTime counted from 1 January of year 1, so subtracting 1 from its
                        ' year, month and day gives elapsed years, months and days. For example,
                        ' 400 days elapsed gives 5 February of year 2, which is shown as 1 year, 1
                        ' month and 4 days.
                        Dim TS As System.TimeSpan = Date.Now - MYDate
                        Dim TD As DateTime = New DateTime(TS.Ticks)
                        YY = TD.Year - 1
                        MM = TD.Month - 1
                        DD = TD.Day - 1
                        txtAGE.Text = YY.ToString & " ปี " & MM.ToString & " เดือน " & DD.ToString & " วัน "
                        tmpAge = YY.ToString
                        tmpAgeM = MM.ToString
                        tmpAgeD = DD.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", the picture is read from files in the ModVariable.PicPer folder.
            ' It tries PID.png, PID.jpg, CID.png and CID.jpg in that order, then falls back to
            ' man.png for SEX "1" or woman.png for any other code. Any other vImage value reads
            ' the stored picture through ShowImage.
            If ModVariable.vImage = "0" Then
                If System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtCID.Text & ".jpg")
                Else
                    ' The sex code here is read from the row, while ShowImage uses tmpSex; both
                    ' pick man.png only for "1".
                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & "man.png")
                    Else
                        PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If

            ' These calls come last because they depend on the fields and shared keys set above.
            ' cmdAdd is enabled here, and ShowData disables it again when no registration exists.
            SearchAddress()
            cmdAdd.Enabled = True
            ShowData()
            showDataFu()
        End If
    End Sub

    ''' <summary>
    ''' Loads the picture stored as bytes in m_image_person for the decoded CID shown in txtCID.
    ''' Bytes that fail to decode are ignored by the empty Catch, and the current picture stays.
    ''' When no row exists, the default picture is chosen by tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlEscape(txtCID.Text) & "'")
        If ds1.Tables(0).Rows.Count > 0 Then
            Dim img As System.Drawing.Image
            Try
                Dim data() As Byte = CType(ds1.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim ms As New IO.MemoryStream(data)
                img = System.Drawing.Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception

            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the address and phone from m_home using the household key hHID, and falls back to
    ''' m_address by pPID when the household row is missing. CHANGWAT, AMPUR and TAMBON are
    ''' concatenated into one code that SELECT_NAME_ADDRESS turns into place names. The fallback
    ''' reads its first row directly, so it expects at least one m_address row.
    ''' </summary>
    Private Sub SearchAddress()
        Dim HOUSENO As String = ""
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(TELEPHONE,'') AS TELEPHONE,HOUSE,VILLAGE,CONCAT(CHANGWAT,AMPUR,TAMBON) AS ADDRESS", "m_home", "WHERE HID = '" & SqlEscape(ModVariable.hHID) & "'")
        If ds1.Tables(0).Rows.Count > 0 Then
            txtTELEPHONE.Text = ds1.Tables(0).Rows(0).Item("TELEPHONE")
            ' The village number is shown as " ม." plus the number without leading zeros. For
            ' example, "03" gives " ม.3", while 0 adds nothing.
            If CInt(ds1.Tables(0).Rows(0).Item("VILLAGE")).ToString("0") = 0 Then
                HOUSENO = ""
            Else
                HOUSENO = " ม." & CInt(ds1.Tables(0).Rows(0).Item("VILLAGE")).ToString("0")
            End If
            txtAddress.Text = ds1.Tables(0).Rows(0).Item("HOUSE") & HOUSENO & " " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS(ds1.Tables(0).Rows(0).Item("ADDRESS"))
        Else
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(TELEPHONE,'') AS TELEPHONE,IFNULL(MOBILE,'') AS MOBILE,HOUSENO,VILLAGE,CONCAT(CHANGWAT,AMPUR,TAMBON) AS ADDRESS", "m_address", " WHERE PID = '" & SqlEscape(ModVariable.pPID) & "'")

            If CInt(ds2.Tables(0).Rows(0).Item("VILLAGE")).ToString("0") = 0 Then
                HOUSENO = ""
            Else
                HOUSENO = " ม." & CInt(ds2.Tables(0).Rows(0).Item("VILLAGE")).ToString("0")
            End If
            ' The fallback phone shows TELEPHONE and MOBILE side by side, and IFNULL turns a
            ' missing value into empty text.
            txtTELEPHONE.Text = ds2.Tables(0).Rows(0).Item("TELEPHONE") & " " & ds2.Tables(0).Rows(0).Item("MOBILE")
            txtAddress.Text = ds2.Tables(0).Rows(0).Item("HOUSENO") & HOUSENO & " " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS(ds2.Tables(0).Rows(0).Item("ADDRESS"))
        End If
    End Sub

    ''' <summary>
    ''' Resets the person and screening boxes to blanks or zeros, sets the risk checkboxes to
    ''' unchecked and black, and disables the edit, add and register buttons. The measurement boxes
    ''' get "0" or "0.0" rather than empty text because BMI converts them with CInt.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtAddress.Text = ""
        txtTELEPHONE.Text = ""
        cmdEdit.Enabled = False
        cmdAdd.Enabled = False
        cmdRegis.Enabled = False

        txtDATE_SERV.Text = ""
        txtWEIGHT.Text = "0.0"
        txtHEIGHT.Text = "0"
        txtBMI.Text = "0"
        txtWAIST_CM.Text = "0"
        txtSBP_1.Text = "0"
        txtDBP_1.Text = "0"
        txtSBP_2.Text = "0"
        txtDBP_2.Text = "0"
        txtBSLEVEL.Text = "0"

        txtSmoke.Text = ""
        txtAlcohol.Text = ""
        chkDM.Checked = False
        chkDM.ForeColor = Color.Black
        chkHT.Checked = False
        chkHT.ForeColor = Color.Black
        chkBMI.Checked = False
        chkBMI.ForeColor = Color.Black
        chkFamily.Checked = False
        chkFamily.ForeColor = Color.Black
        chkBEHAV.Checked = False
        chkBEHAV.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Loads the active registration (STATUS_AF '1') from m_ncdscreen_regis for the PID in txtPID,
    ''' and uses only its first row. When a row is found, it enables register, edit and add and
    ''' fills the measurements, habits, BMI and risk flags. When none is found, it disables edit,
    ''' add and print, clears the list and offers to register the person. After a Yes, ShowData
    ''' calls itself to reload, so the offer repeats until a registration exists or the user answers
    ''' No.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreen_regis", " WHERE PID = '" & SqlEscape(txtPID.Text) & "' AND STATUS_AF = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdRegis.Enabled = True
            cmdEdit.Enabled = True
            cmdAdd.Enabled = True

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_SERV")) Then
                If ds.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                    ' DATE_SERV uses the same yyyyMMdd format and 543-year shift as BIRTH. It is
                    ' shown as dd/MM/yyyy, and DisplayData later reads this text back with CDate.
                    txtDATE_SERV.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("WEIGHT")) Then
                txtWEIGHT.Text = ds.Tables(0).Rows(0).Item("WEIGHT")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HEIGHT")) Then
                txtHEIGHT.Text = ds.Tables(0).Rows(0).Item("HEIGHT")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("WAIST_CM")) Then
                txtWAIST_CM.Text = ds.Tables(0).Rows(0).Item("WAIST_CM")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SBP_1")) Then
                txtSBP_1.Text = ds.Tables(0).Rows(0).Item("SBP_1")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DBP_1")) Then
                txtDBP_1.Text = ds.Tables(0).Rows(0).Item("DBP_1")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SBP_2")) Then
                txtSBP_2.Text = ds.Tables(0).Rows(0).Item("SBP_2")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DBP_2")) Then
                txtDBP_2.Text = ds.Tables(0).Rows(0).Item("DBP_2")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BSLEVEL")) Then
                txtBSLEVEL.Text = ds.Tables(0).Rows(0).Item("BSLEVEL")
            End If
            ' Codes 1 to 4 map to labels ranging from not smoking to smoking regularly. Any other
            ' code leaves the box empty, as ClearData left it.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SMOKE")) Then
                Dim smoke = ds.Tables(0).Rows(0).Item("SMOKE")
                If smoke = "1" Then
                    txtSmoke.Text = "ไม่สูบ"
                ElseIf smoke = "2" Then
                    txtSmoke.Text = "นานๆครั้ง"
                ElseIf smoke = "3" Then
                    txtSmoke.Text = "เป็นครั้งคราว"
                ElseIf smoke = "4" Then
                    txtSmoke.Text = "สูบประจำ"
                End If
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("ALCOHOL")) Then
                Dim drink = ds.Tables(0).Rows(0).Item("ALCOHOL")
                If drink = "1" Then
                    txtAlcohol.Text = "ไม่ดื่ม"
                ElseIf drink = "2" Then
                    txtAlcohol.Text = "นานๆครั้ง"
                ElseIf drink = "3" Then
                    txtAlcohol.Text = "เป็นครั้งคราว"
                ElseIf drink = "4" Then
                    txtAlcohol.Text = "ดื่มประจำ"
                End If
            End If
            ' This call must follow the weight and height assignments, because BMI reads those
            ' boxes.
            BMI()
            ' Each risk flag equal to "1" is checked and turned red; any other value keeps the
            ' cleared state.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DM")) Then
                If ds.Tables(0).Rows(0).Item("DM") = "1" Then
                    chkDM.Checked = True
                    chkDM.ForeColor = Color.Red
                End If
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HT")) Then
                If ds.Tables(0).Rows(0).Item("HT") = "1" Then
                    chkHT.Checked = True
                    chkHT.ForeColor = Color.Red
                End If
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BMI")) Then
                If ds.Tables(0).Rows(0).Item("BMI") = "1" Then
                    chkBMI.Checked = True
                    chkBMI.ForeColor = Color.Red
                End If
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("FAMILY")) Then
                If ds.Tables(0).Rows(0).Item("FAMILY") = "1" Then
                    chkFamily.Checked = True
                    chkFamily.ForeColor = Color.Red
                End If
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BEHAV")) Then
                If ds.Tables(0).Rows(0).Item("BEHAV") = "1" Then
                    chkBEHAV.Checked = True
                    chkBEHAV.ForeColor = Color.Red
                End If
            End If
        Else
            cmdEdit.Enabled = False
            cmdAdd.Enabled = False
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            If MessageBox.Show("ยังไม่มีการลงทะเบียน คุณต้องการลงทะเบียนรายใหม่หรือไม่" & vbCrLf & "คลิก Yes หากต้องการ คลิก No หากไม่ต้องการ", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                Dim frm As New frmNcdscreenRiskReister
                frm.ShowDialog()
                ShowData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes txtBMI from the weight and height boxes. Both are converted with CInt, so they
    ''' are rounded to whole numbers first, and 65.5 kg becomes 66. For example, 60 kg and 160 cm
    ''' give 60 / (1.6 * 1.6) = 23.4375, shown as 23.4. If either value is 0, txtBMI keeps its
    ''' previous text.
    ''' </summary>
    Private Sub BMI()
        Dim tmpBMI As Double = 0.0
        Dim tmpHeight As Integer = 0
        Dim BMIShow = ""
        If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
            tmpHeight = CInt(txtHEIGHT.Text) / 100
            tmpBMI = (CInt(txtWEIGHT.Text) / ((CInt(txtHEIGHT.Text) / 100) * (CInt(txtHEIGHT.Text) / 100))).ToString("0.0")
            txtBMI.Text = tmpBMI.ToString("0.0")
        End If
    End Sub

    ''' <summary>
    ''' Loads the active follow-up rows from m_ncdscreenfu for the shown PID, oldest DATE_SERV
    ''' first. It fills the list and the report table through DisplayData, shows the row count, and
    ''' enables printing only when rows exist.
    ''' </summary>
    Private Sub showDataFu()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_ncdscreenfu", " WHERE PID = '" & SqlEscape(txtPID.Text) & "' AND STATUS_AF = '1' ORDER BY DATE_SERV ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 คน"
            cmdPrintReport1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one line per follow-up row and, at the same time, builds a
    ''' twenty-column string table for the report. The first cell of each line is ROWID, which
    ''' ListView1Action reads back for editing.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim FIELD() As String = Nothing
        Dim COL1, COL2, COL3, COL4, COL5, COL6, COL7, COL8, COL19, COL20, COL21, COL9, COL24, COL11, COL12, COL13, COL14, COL15, COL16, COL17 As DataColumn
        Dim tmpBMI As String
        Dim PCODE As String = ""
        Dim tmpDataTable1 = New DataTable()
        tmpDataTable1.Clear()
        ' The COL variable numbers do not match the field numbers. The Add calls below put the
        ' columns in FIELD1 to FIELD20 order.
        COL1 = New DataColumn("FIELD1", Type.GetType("System.String")) : COL9 = New DataColumn("FIELD2", Type.GetType("System.String"))
        COL11 = New DataColumn("FIELD3", Type.GetType("System.String")) : COL12 = New DataColumn("FIELD4", Type.GetType("System.String"))
        COL13 = New DataColumn("FIELD5", Type.GetType("System.String")) : COL14 = New DataColumn("FIELD6", Type.GetType("System.String"))
        COL15 = New DataColumn("FIELD7", Type.GetType("System.String")) : COL16 = New DataColumn("FIELD8", Type.GetType("System.String"))
        COL17 = New DataColumn("FIELD9", Type.GetType("System.String")) : COL2 = New DataColumn("FIELD10", Type.GetType("System.String"))
        COL3 = New DataColumn("FIELD11", Type.GetType("System.String")) : COL4 = New DataColumn("FIELD12", Type.GetType("System.String"))
        COL5 = New DataColumn("FIELD13", Type.GetType("System.String")) : COL6 = New DataColumn("FIELD14", Type.GetType("System.String"))
        COL7 = New DataColumn("FIELD15", Type.GetType("System.String")) : COL8 = New DataColumn("FIELD16", Type.GetType("System.String"))
        COL19 = New DataColumn("FIELD17", Type.GetType("System.String")) : COL20 = New DataColumn("FIELD18", Type.GetType("System.String"))
        COL21 = New DataColumn("FIELD19", Type.GetType("System.String")) : COL24 = New DataColumn("FIELD20", Type.GetType("System.String"))

        tmpDataTable1.Columns.Add(COL1) : tmpDataTable1.Columns.Add(COL9) : tmpDataTable1.Columns.Add(COL11) : tmpDataTable1.Columns.Add(COL12) : tmpDataTable1.Columns.Add(COL13) : tmpDataTable1.Columns.Add(COL14)
        tmpDataTable1.Columns.Add(COL15) : tmpDataTable1.Columns.Add(COL16) : tmpDataTable1.Columns.Add(COL17) : tmpDataTable1.Columns.Add(COL2) : tmpDataTable1.Columns.Add(COL3) : tmpDataTable1.Columns.Add(COL4) : tmpDataTable1.Columns.Add(COL5)
        tmpDataTable1.Columns.Add(COL6) : tmpDataTable1.Columns.Add(COL7) : tmpDataTable1.Columns.Add(COL8) : tmpDataTable1.Columns.Add(COL19) : tmpDataTable1.Columns.Add(COL20) : tmpDataTable1.Columns.Add(COL21) : tmpDataTable1.Columns.Add(COL24)
        tmpBMI = ""

        Try
            ListView1.Items.Clear() : ListView1.BeginUpdate() : Dim ListViewData As ListViewItem
            For i = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' dsRpt is emptied on every pass and receives tmpDataTable1 once after the
                    ' loop, so it ends with only this table.
                    dsRpt.Tables.Clear()

                    Dim aRow2 As DataRow
                    aRow2 = tmpDataTable1.NewRow
                    ' Each cell below is appended to the new line in column order. Missing values
                    ' still add an empty cell, so the later columns stay aligned.
                    ListViewData = ListView1.Items.Add(.Item("ROWID"))

                    If .Item("DATE_SERV") <> "" Then
                        ' Uses the same 543-year shift as SearchData but shows the date as d MMM
                        ' yyyy. An empty DATE_SERV gives an empty cell.
                        ListViewData.SubItems.Add(Date.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If

                    If IsDBNull(.Item("WEIGHT")) = False Then
                        ListViewData.SubItems.Add(.Item("WEIGHT"))
                    Else
                        ListViewData.SubItems.Add("ไม่บันทึก")
                    End If
                    If IsDBNull(.Item("HEIGHT")) = False Then
                        ListViewData.SubItems.Add(.Item("HEIGHT"))
                        Try
                            ' The list BMI uses two decimals, so 60 kg and 160 cm give 23.44. If
                            ' the arithmetic fails, the cell shows an error text and the report's
                            ' BMI stays empty.
                            tmpBMI = CDbl(.Item("WEIGHT") / ((.Item("HEIGHT") / 100) * (.Item("HEIGHT") / 100))).ToString("0.00")
                            ListViewData.SubItems.Add(tmpBMI)
                        Catch ex As Exception
                            ListViewData.SubItems.Add("ข้อมูลผิดพลาด")
                            tmpBMI = ""
                        End Try
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                        ListViewData.SubItems.Add(CStr(""))
                    End If

                    If IsDBNull(.Item("WAIST_CM")) = False Then
                        ListViewData.SubItems.Add(.Item("WAIST_CM"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If


                    ' Blood pressure is shown as "SBP/DBP" only when both readings are present.
                    If IsDBNull(.Item("SBP_1")) = False And IsDBNull(.Item("DBP_1")) = False Then
                        ListViewData.SubItems.Add(.Item("SBP_1") & "/" & .Item("DBP_1"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If
                    If IsDBNull(.Item("SBP_2")) = False And IsDBNull(.Item("DBP_2")) = False Then
                        ListViewData.SubItems.Add(.Item("SBP_2") & "/" & .Item("DBP_2"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If

                    If IsDBNull(.Item("BSLEVEL")) = False Then
                        ListViewData.SubItems.Add(.Item("BSLEVEL"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If

                    If IsDBNull(.Item("HBA1C")) = False Then
                        ListViewData.SubItems.Add(.Item("HBA1C"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If
                    If IsDBNull(.Item("RISK")) = False Then
                        ListViewData.SubItems.Add(.Item("RISK"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If

                    If IsDBNull(.Item("SUGGEST")) = False Then
                        ListViewData.SubItems.Add(.Item("SUGGEST"))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If

                    If IsDBNull(.Item("PROVIDER")) = False Then
                        ' The PROVIDER code is turned into a name by SELECT_NAME_PROVIDER.
                        ListViewData.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER")))
                    Else
                        ListViewData.SubItems.Add(CStr(""))
                    End If

                    ' Lines with an even index (0, 2, 4 and so on) get a MintCream background,
                    ' giving striped rows.
                    If ListViewData.Index Mod 2 = 0 Then
                        ListViewData.BackColor = Color.MintCream
                    End If

                    ' FIELD1 and FIELD2 repeat the person header and the registration measures on
                    ' every row. They are taken from boxes that SearchData and ShowData filled, so
                    ' DisplayData must run after those. The abbreviation รพ.สต. in vHname is
                    ' replaced by its full spelling.
                    aRow2("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ชื่อ - นามสกุล : " & txtName.Text & " " & txtLName.Text & "     เพศ : " & txtSex.Text & "    อายุ : " & txtAGE.Text & "     HN : " & txtHN.Text & vbCrLf & "ที่อยู่ : " & txtAddress.Text
                    ' CDate reads back the dd/MM/yyyy text of txtDATE_SERV. If the box is empty,
                    ' the conversion fails, the Catch below reports it, and dsRpt is left without
                    ' the table.
                    aRow2("FIELD2") = "วันที่ลงทะเบียน : " & CDate(txtDATE_SERV.Text).ToString("d MMMM yyyy") & vbCrLf & "น้ำหนัก : " & txtWEIGHT.Text & " กิโลกรัม     ส่วนสูง : " & txtHEIGHT.Text & " เซนติเมตร   BMI : " & txtBMI.Text & "     เส้นรอบเอว : " & txtWAIST_CM.Text & " เซนติเมตร " & vbCrLf & "ความดันเลือดครั้งที่ 1 : " & txtSBP_1.Text & "/" & txtDBP_1.Text & " mmHg      ความดันเลือดครั้งที่ 2 : " & txtSBP_2.Text & "/" & txtDBP_2.Text & " mmHg     ระดับน้ำตาล : " & txtBSLEVEL.Text & " mg%"
                    ' FIELD3 is the row number, counting from 1.
                    aRow2("FIELD3") = (i + 1).ToString()
                    aRow2("FIELD4") = Date.ParseExact(CDbl(.Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & .Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    aRow2("FIELD5") = .Item("WEIGHT")
                    aRow2("FIELD6") = .Item("HEIGHT")
                    aRow2("FIELD7") = tmpBMI
                    aRow2("FIELD8") = .Item("WAIST_CM")
                    ' FIELD9 and FIELD10 join systolic and diastolic as "SBP/DBP", and are empty
                    ' when the systolic text is empty.
                    If .Item("SBP_1") <> "" Then
                        aRow2("FIELD9") = .Item("SBP_1") & "/" & .Item("DBP_1")
                    Else
                        aRow2("FIELD9") = ""
                    End If
                    If .Item("SBP_2") <> "" Then
                        aRow2("FIELD10") = .Item("SBP_2") & "/" & .Item("DBP_2")
                    Else
                        aRow2("FIELD10") = ""
                    End If
                    aRow2("FIELD11") = .Item("BSLEVEL")
                    aRow2("FIELD12") = .Item("HBA1C")
                    aRow2("FIELD13") = .Item("RISK")
                    aRow2("FIELD14") = .Item("SUGGEST")
                    aRow2("FIELD15") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(.Item("PROVIDER"))
                    tmpDataTable1.Rows.Add(aRow2)
                End With

            Next
            ListView1.EndUpdate()
            dsRpt.Tables.Add(tmpDataTable1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the risk search dialog; nothing is passed to it or read back here.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim frm As New frmSearchRiskNcdscreen
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd and passes the shown person through pPID when one is loaded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtPID.Text <> "" Then
            ModVariable.pPID = txtPID.Text
        End If
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the registration dialog for the shown PID, then reloads the registration with ShowData
    ''' and clears pPID.
    ''' </summary>
    Private Sub cmdRegis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegis.Click
        ModVariable.pPID = txtPID.Text
        Dim frmSCR As New frmNcdscreenRiskReister
        frmSCR.ShowDialog()
        ShowData()
        ModVariable.pPID = ""
    End Sub

    ''' <summary>
    ''' Lets the user pick a person from frmNCDriskRegisName. A PID returned in pPID is loaded like
    ''' a typed PID, and pPID is cleared only after a unique match.
    ''' </summary>
    Private Sub cmdRegisList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegisList.Click
        Dim frm As New frmNCDriskRegisName
        frm.ShowDialog()
        If ModVariable.pPID <> "" Then
            txtPID.Text = ModVariable.pPID
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlEscape(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
                ModVariable.pPID = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens frmNcdscreenfu to add a follow-up, passing the PID and the registered height through
    ''' ModVariable, then refreshes the follow-up list.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ModVariable.pPID = txtPID.Text
        ModVariable.sHEIGHT = txtHEIGHT.Text
        Dim frmNCD As New frmNcdscreenfu
        frmNCD.ShowDialog()
        ModVariable.pPID = ""
        showDataFu()
    End Sub

    ''' <summary>
    ''' Copies the ROWID from the first cell of the selection into ModVariable.pROWID. When several
    ''' lines are selected, the last one wins.
    ''' </summary>
    Private Sub ListView1Action()
        Dim i As Integer
        For i = 0 To (ListView1.SelectedItems.Count - 1)
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            ModVariable.pROWID = item.SubItems(0).Text
        Next
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click

        ListView1Action()

    End Sub

    ''' <summary>
    ''' Opens the follow-up dialog for the double-clicked line and clears pROWID once the dialog
    ''' closes.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
        Dim frmNCD As New frmNcdscreenfu
        frmNCD.ShowDialog()
        ModVariable.pROWID = ""
    End Sub

    ''' <summary>
    ''' Edit works only after a list line has been clicked, which sets pROWID. Afterwards pROWID is
    ''' cleared and the list is reloaded.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If ModVariable.pROWID <> "" Then
            Dim frmNCD As New frmNcdscreenfu
            frmNCD.ShowDialog()
            ModVariable.pROWID = ""
            showDataFu()
        End If
    End Sub

    ''' <summary>
    ''' Points a report viewer at Reports\rptNcdscreenFU.rdlc under the startup folder and binds
    ''' dsRpt's first table under the data source name DataSet20F. showDataFu must therefore have
    ''' built rows first. The viewer is shown only when ClsLicense.strForTest is not "1".
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim frm As New frmReportView
        Dim RateparamList As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptNcdscreenFU.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Opens the family-based risk search; nothing is read back.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmSearchRiskFromFamily
        frm.ShowDialog()
    End Sub


    ''' <summary>As on frmChronic: the person picked by house (frmSearchPersonFromHome leaves pPID) is found as a typed PID is.</summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim fChoice As New frmSearchPersonFromHome
        fChoice.ShowDialog()
        If pPID = "" Then Exit Sub
        txtPID.Text = pPID
        ' Calling the PID Enter handler directly reuses its handling of a single match, several
        ' matches and no match.
        txtPID_KeyDown(txtPID, New KeyEventArgs(Keys.Enter))
    End Sub

End Class
