' Windows form for viewing and editing one person's rehabilitation service records. A person can
' be found by PID, HN, CID, first or last name, a household search or an error list. Each route
' ends with one m_person row, whose stored CID goes into tmpCID before SearchData fills the person
' panel and photo. SearchData then fills the record list through ShowDataPID and DisplayData.
' Clicking a list row loads it into the entry fields and enables Save and Delete, which both
' update the row whose ROWID is held in tmpROWID. Field handlers validate on Enter or Leave and
' call CheckData, and cmdSave reads the chkData flag that CheckData sets.
Imports System.IO

''' <summary>
''' Form state is held in the fields below and in shared values such as pPID, which this form reads
''' back after each search dialog closes.
''' </summary>
Public Class frmRehab
    ''' <summary>
    ''' Holds the CID exactly as stored in m_person (the form of it that ModEnCrypt.Encode produces)
    ''' until SearchData runs. SearchData then replaces it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set by pressing Enter in txtCID and cleared nowhere in this form. After the first Enter, the
    ''' Leave handler no longer does its own lookup.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX code of the loaded person. ShowImage uses it to pick the default picture when no
    ''' stored image exists.
    ''' </summary>
    Dim tmpSex As String = ""
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    ''' <summary>
    ''' Result of the last CheckData run. cmdSave asks for confirmation when it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    ''' <summary>
    ''' ROWID of the list row last clicked. Save and Delete update m_rehabilitation by this key.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' SearchData reloads the record list only while this is False, and every assignment in this
    ''' form sets it to False.
    ''' </summary>
    Dim tmpShowData As Boolean = False
    ''' <summary>
    ''' Builds the list columns, fills the provider combo and focuses the search box chosen by
    ''' vPSEARCH. Save and Delete start disabled because they act on a row that must first be chosen
    ''' in the list.
    ''' </summary>
    Private Sub frmRehab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblErrorCode.Text = ""
        cmdSave.Enabled = False
        cmdDel.Enabled = False

        '*** ListView ***
        With ListView1
            ' Columns are addressed by position. ROWID is the item text, which ListView1_Click
            ' reads back as SubItems(0), and CODE_ID is the last column. Both have width 0, so
            ' they carry data without being visible. DisplayData adds subitems in this same order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การฟื้นฟู", 200, HorizontalAlignment.Left)
            .Columns.Add("อุปกรณ์", 200, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Dim ds As DataSet

        '*** ผู้ให้บริการ ******
        If vPROVIDER_ID <> "" Then
            ' A preset provider code is put in the text box before the combo is bound.
            Me.txtPROVIDER.Text = vPROVIDER_ID
        End If

        ' Only providers with STATUS = '1' are listed. IFNULL stops a missing prename from turning
        ' the MySQL CONCAT result into NULL. The LEFT JOIN keeps providers that have no matching
        ' prename row.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                ' ValueMember is the provider code, so SelectedValue and txtPROVIDER.Text hold the
                ' same kind of value and the two controls can be kept in step.
                .ValueMember = "PROVIDER"
                .SelectedValue = vPROVIDER_ID
            End With
        End If


        'ค้นหาจาก Using PID นำค่ามาจาก PID
        If vPSEARCH = "1" Then
            ' vPSEARCH picks the search box that starts with focus: 1 PID, 2 HN, 3 CID, 4 name.
            ' Any other value selects none.
            txtPID.Select()
            'ค้นหาจาก Using HN นำค่ามาจาก HN 
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
            'ค้นหาจาก Using CID นำค่ามาจาก CID 
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
            'ค้นหาจาก Using Name นำค่ามาจาก Name 
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

    End Sub
    ''' <summary>
    ''' Enter with a PID looks the person up among rows not marked STATUS_AF '8'. Exactly one match
    ''' is loaded. Several matches, or none, show a message, and none also clears the person fields.
    ''' Enter on an empty box moves focus on to HN.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text <> "" Then

                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Return
                    End If
                Else
                    txtHN.Select()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as txtPID_KeyDown but by HN. An empty box passes focus on to CID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtHN.Text <> "" Then
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Return
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' CID lookup. Underscores and spaces left by the input mask are stripped, then the number goes
    ''' through ModEnCrypt.Encode because m_person stores CID in that form. When nothing matches,
    ''' the user may open frmPersonAdd to register the person. Exceptions are swallowed without a
    ''' message.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' Records that the lookup came through Enter, so txtCID_Leave does not repeat it.
                tmpEnter = True
                ' A mask with nothing typed reduces to an empty string, which sends focus to the
                ' name box instead of searching.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()

                Else

                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & _
                                           "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim tmp As String = ""
                            tmp = txtCID.Text
                            ' Person fields are cleared and tmpAdd is set before the add dialog
                            ' opens. The dialog is modal, so this handler resumes only after it
                            ' closes.
                            ClearData()
                            tmpAdd = True
                            Dim frm As New frmPersonAdd
                            frm.ShowDialog()
                        Else
                            Return
                        End If
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same encoded-CID lookup and add offer as the Enter handler, run when focus leaves the box
    ''' and only while tmpEnter is still False.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        Dim ds As DataSet
        If tmpEnter = False Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    Dim tmp As String = ""
                    tmp = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim frm As New frmPersonAdd
                    frm.ShowDialog()
                Else
                    Return
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Name search. Enter opens frmNameSearch only while the PID box, the CID box and SearchForm
    ''' are all empty, and the typed first name is passed through vName. The dialog leaves its
    ''' choice in pPID, which is then re-read from m_person the same way as a PID search.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""
                        If pPID <> "" Then

                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Last-name version of the name search. Both vName and vLname are passed to the dialog, and
    ''' unlike txtName_KeyDown this handler clears pPID afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Return
                            End If
                        End If
                        pPID = ""

                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID is in tmpCID into the upper panel, then loads the record
    ''' list and photo. It clears the identity fields first and sets pPID, which ShowDataPID queries
    ''' by. Save and Delete stay off until one of this person's rows is clicked, and focus ends in
    ''' the service-date box.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim ds As DataSet
        Dim tmpPreName As String = ""
        '*** เรียกดูข้อมูลรายชื่อ ***
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString
            If IsDBNull(ds.Tables(0).Rows(0)("HN")) = False Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("CID")) = False Then
                ' CID, NAME and LNAME are stored encoded and are decoded for display. From this
                ' point tmpCID holds the plain text.
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) = False Then
                tmpPreName = ds.Tables(0).Rows(0)("PRENAME").ToString
                ' The prename code is replaced by its name, which is joined directly in front of
                ' the first name with no space.
                tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPreName)
            Else
                tmpPreName = Nothing
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("NAME")) = False Then
                txtName.Text = tmpPreName & ModEnCrypt.Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("LNAME")) = False Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If
            ' SEX '1' and '2' get their labels. Any other code leaves txtSex as it was, because
            ' ClearData does not reset it.
            If IsDBNull(ds.Tables(0).Rows(0)("SEX")) = False Then
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) = False And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim tmprDate_Temp As String = ""
                'ปี
                tmprDate_Temp = (CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim DateTemp As Date = Date.ParseExact(tmprDate_Temp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(DateTemp.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(tmprDate_Temp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim Birthday As Date = Date.ParseExact(tmprDate_Temp, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim y As Integer = Nothing
                    Dim m As Integer = Nothing
                    Dim d As Integer = Nothing
                    Dim str As String = Nothing
                    ' Age comes from the elapsed ticks turned into a DateTime counted from 1
                    ' January of year 1, so one is subtracted from the year, month and day.
                    ' Example: 400 days elapsed gives 5 February of year 2, shown as 1 year 1
                    ' month 4 days. A birth date that is not before now shows an error text
                    ' instead.
                    If Birthday < DateTime.Now Then
                        Dim ts As TimeSpan = DateTime.Now - Birthday
                        Dim age As New DateTime(ts.Ticks)
                        y = age.Year - 1
                        m = age.Month - 1
                        d = age.Day - 1
                        txtAGE.Text = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "
                        tmpAge = y.ToString
                        tmpAgeM = m.ToString
                        tmpAgeD = d.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            ' tmpShowData is False on every path that reaches here, so the record list is reloaded
            ' for each person loaded.
            If tmpShowData = False Then
                ShowDataPID()
            End If

            ' With vImage '0', the photo comes from files under PicPer, tried by PID and then by
            ' CID, as .png and .jpg. If none exists, SEX '1' gives man.png and anything else gives
            ' woman.png. Any other vImage value reads the picture from the database through
            ' ShowImage.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    If ds.Tables(0).Rows(0)("SEX") = "1" Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If


        End If
        txtDATE_SERV.Select()
    End Sub
    ''' <summary>
    ''' Reads the picture from m_image_person by the decoded CID in txtCID and turns the IMG bytes
    ''' into an Image. If the bytes cannot be read, the current picture is kept. If there is no row
    ''' at all, the default picture is chosen from tmpSex.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim bytes As Byte() = DirectCast(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As New MemoryStream(bytes)
                Dim img As Image = Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception

            End Try
        Else
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets only the identity text boxes. Sex, photo, record list and entry fields are left as
    ''' they are.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""

    End Sub
    ''' <summary>
    ''' Lists the rows for the person in pPID, excluding rows marked STATUS_AF '8', newest DATE_SERV
    ''' first. The join with l_rehabcode supplies code descriptions. The count label uses #,##0, so
    ''' 1234 rows read 1,234. When there are no rows the list is cleared.
    ''' </summary>
    Private Sub ShowDataPID()
        Dim ds As DataSet
        Dim VStart As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF,REHABCODE_DESC_T,REHABCODE_DESC_E" _
                                                            , "m_rehabilitation A LEFT JOIN l_rehabcode D ON(A.REHABCODE = D.REHABCODE_CODE)", "WHERE A.PID = '" & SqlText(pPID) & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_SERV DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label16.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label16.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 from the ShowDataPID result, one item per row. Null columns become '-' or
    ''' blank, and device and provider codes are turned into names by one lookup per row. Row colour
    ''' marks even positions and STATUS_AF '0'. Any exception is reported in a message box titled
    ''' Error002.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Glucose() As String = Nothing
        Dim Dr As DataRow
        Dim Lv As ListViewItem

        Dim i As Integer = Nothing
        Dim tmpDate_Temp As String = ""
        Dim tmpDate As String = ""
        Dim datestart As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim TmpYear As String = Nothing
        Dim x As Integer = 0
        Dim j As Integer = 0
        Dim k As Integer = 0
        Dim tmpSEQ As String = ""
        Dim tmpDSERV As String = ""
        Dim tmpDsc As String = ""
        Dim tmpAN As String = ""
        Dim tmpDAdmit As String = ""
        Dim tmpDDesc As String = ""
        Dim tmpNo As String = ""

        Dim tmpErrorCode As String = ""
        Dim tmpErrorDesc As String = ""
        Try
            ListView1.Items.Clear()

            ' BeginUpdate suspends repainting until EndUpdate, so the list is not redrawn once for
            ' every item added.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dr = ds.Tables(0).Rows(i)
                tmpSEQ = i + 1
                If Not IsDBNull(Dr("ROWID")) Then
                    ' ROWID becomes the item text, which ListView1_Click later reads back as
                    ' SubItems(0).
                    Lv = ListView1.Items.Add(Dr("ROWID"))
                Else
                    Lv = ListView1.Items.Add("")
                End If
                If Not IsDBNull(Dr("PID")) Then
                    Lv.SubItems.Add(Dr("PID"))
                Else
                    Lv.SubItems.Add("-")
                End If
                If Not IsDBNull(Dr("SEQ")) Then
                    Lv.SubItems.Add(Dr("SEQ"))
                Else
                    Lv.SubItems.Add("-")
                End If

                If Not IsDBNull(Dr("DATE_SERV")) Then
                    If Dr("DATE_SERV") <> "" Then
                        ' DATE_SERV gets the same +543 year shift as BIRTH and is shown as d MMM
                        ' yyyy. A date that fails CheckDate shows an error text in the cell
                        ' instead.
                        Dim tmpsDate As Date = Date.ParseExact((CDbl(Dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & Dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(tmpsDate.ToString("dd/MM/yyyy")) = True Then
                            tmpDate_Temp = Date.ParseExact((CDbl(Dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & Dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                            Lv.SubItems.Add(tmpDate_Temp)
                        Else
                            Lv.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                        End If
                    Else
                        tmpDate_Temp = ""
                        Lv.SubItems.Add("-")
                    End If
                Else
                    Lv.SubItems.Add("-")
                End If

                If Not IsDBNull(Dr("REHABCODE")) Then
                    ' vICD10TH '1' shows REHABCODE_DESC_T and any other value shows
                    ' REHABCODE_DESC_E. The cell reads code (description).
                    If vICD10TH = "1" Then
                        tmpDsc = Dr("REHABCODE") & " (" & Dr("REHABCODE_DESC_T") & ")"
                        Lv.SubItems.Add(tmpDsc)
                    Else
                        tmpDsc = Dr("REHABCODE") & " (" & Dr("REHABCODE_DESC_E") & ")"
                        Lv.SubItems.Add(tmpDsc)
                    End If
                Else
                    tmpDsc = ""
                    Lv.SubItems.Add("")
                End If
                If Not IsDBNull(Dr("at_DEVICE")) Then
                    Lv.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_at_DEVICE(Dr("at_DEVICE")))
                Else
                    Lv.SubItems.Add("-")
                End If
                If Not IsDBNull(Dr("at_NO")) Then
                    Lv.SubItems.Add(Dr("at_NO"))
                Else
                    Lv.SubItems.Add("-")
                End If

                If Not IsDBNull(Dr("PROVIDER")) Then
                    Lv.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(Dr("PROVIDER")))
                Else
                    Lv.SubItems.Add("")
                End If
                If Not IsDBNull(Dr("D_UPDATE")) Then
                    Try
                        ' D_UPDATE is 14 digits, yyyyMMddHHmmss, and its year is shifted by 543
                        ' like the dates above. A value that fails to parse gives a blank cell
                        ' rather than stopping the fill.
                        Lv.SubItems.Add(Date.ParseExact((CDbl(Dr("D_UPDATE").ToString.Substring(0, 4)) + 543) & Dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        Lv.SubItems.Add("")
                    End Try
                    Lv.SubItems.Add("")
                Else
                    Lv.SubItems.Add("")
                End If
                If Not IsDBNull(Dr("CODE_ID")) Then
                    Lv.SubItems.Add(Dr("CODE_ID"))
                Else
                    Lv.SubItems.Add("")
                End If

                ' Even positions are tinted MintCream. The STATUS_AF check comes after, so a row
                ' with status '0' is orange at any position.
                If Lv.Index Mod 2 = 0 Then
                    Lv.BackColor = Color.MintCream
                End If
                If Not IsDBNull(Dr("STATUS_AF")) Then
                    If Dr("STATUS_AF") = "0" Then
                        Lv.BackColor = Color.Orange
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens frmPersonAdd as a modal dialog. Nothing is read back from it here.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim f As New frmPersonAdd
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Household search. After frmSearchPersonFromHome closes, a non-empty pPID is resolved to one
    ''' m_person row and loaded the same way as a PID search.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim f As New frmSearchPersonFromHome
        f.ShowDialog()
        Dim ds As DataSet
        If pPID <> "" Then
            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        End If
        tmpShowData = False
    End Sub

    ''' <summary>
    ''' Sets ckFile to REHABILITATION before opening frmErrorList. It then loads the person returned
    ''' in pPID and clears the entry fields. A failed query is swallowed.
    ''' </summary>
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ckFile = "REHABILITATION"
        Dim f As New frmErrorList
        f.ShowDialog()
        If pPID <> "" Then

            txtPID.Text = pPID

            Dim ds As DataSet
            Try
                ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClearData()
                    Return
                End If
            Catch ex As Exception
            End Try
        End If
        tmpShowData = False
        ClearDataREHAB()
    End Sub
    ''' <summary>
    ''' Empties the entry fields and resets the provider to vPROVIDER_ID in both the box and the
    ''' combo. It also re-enables the service-place field and its search button, which
    ''' ListView1_Click disables for rows whose place is vHcode.
    ''' </summary>
    Private Sub ClearDataREHAB()
        txtDATE_SERV.Text = ""
        txtREHABCODE.Text = ""
        lblREHABCODE.Text = ""
        txtREHABCODE.Text = ""
        lblREHABCODE.Text = ""
        txtat_DEVICE.Text = ""
        lblat_DEVICE.Text = Nothing
        lblREHABPLACE.Text = ""
        txtREHABPLACE.Text = ""
        lblErrorCode.Text = ""
        Me.cboPROVIDER.SelectedValue = vPROVIDER_ID
        Me.txtPROVIDER.Text = vPROVIDER_ID
        txtREHABPLACE.Enabled = True
        cmdHospDeath.Enabled = True
        txtat_NO.Text = ""
    End Sub
    ''' <summary>
    ''' Marks the required fields. The service date must be filled, and the rehabilitation code must
    ''' be present and pass CheckREHAB. Failing fields turn LightPink and passing ones light yellow.
    ''' chkData ends True only when both pass; device, count, place and provider are not checked
    ''' here.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        If txtDATE_SERV.Text.Replace("_", "").Replace("_", "") = "" Then
            txtDATE_SERV.BackColor = Color.LightPink
            chkData = False
        Else
            txtDATE_SERV.BackColor = Color.FromArgb(255, 255, 128)
        End If
        If txtREHABCODE.Text = "" Then
            txtREHABCODE.BackColor = Color.LightPink
            chkData = False
        ElseIf CheckREHAB(txtREHABCODE.Text) = False Then
            txtREHABCODE.BackColor = Color.LightPink
            chkData = False
        Else
            txtREHABCODE.BackColor = Color.FromArgb(255, 255, 128)
        End If

    End Sub
    ''' <summary>
    ''' On Enter, a typed date must pass CheckDate and must not be after today. On failure the box
    ''' is cleared, tinted pink and refocused. Input made only of mask characters skips both checks,
    ''' and focus moves on to the rehabilitation code.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDATE_SERV.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Return
                    Else

                        ' CDate parses the typed text with the current culture. 543 years are
                        ' subtracted before CheckDateToday compares the yyyyMMdd text with today.
                        Dim tmpDATEONLAND As Date = CDate(txtDATE_SERV.Text)
                        Dim tmpDAteC2 As Date = tmpDATEONLAND.AddYears(-543)
                        If CheckDateToday(tmpDAteC2.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDATE_SERV.Clear()
                            txtDATE_SERV.BackColor = Color.LightPink
                            txtDATE_SERV.Select()
                            Return
                        Else

                        End If
                    End If
                End If
                CheckData()
                txtREHABCODE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Runs the same two checks as the Enter handler when focus leaves the box, without refocusing
    ''' it. A failed date is cleared and tinted pink.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDATE_SERV.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                Return
            Else

                Dim tmpDATEONLAND As Date = CDate(txtDATE_SERV.Text)
                Dim tmpDAteC2 As Date = tmpDATEONLAND.AddYears(-543)
                If CheckDateToday(tmpDAteC2.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATE_SERV.Clear()
                    txtDATE_SERV.BackColor = Color.LightPink
                Else

                End If
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' The date picker writes its value into txtDATE_SERV as dd/MM/yyyy on Enter, on every value
    ''' change and when it loses focus. Enter and losing focus also hide the picker.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                DateTimePicker1.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False
        txtREHABCODE.Select()
    End Sub
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Shows the date picker.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DateTimePicker1.Visible = True
    End Sub

    ''' <summary>
    ''' Code picker. frmRehabCode leaves its choice in sREHAB_CODE, which fills the code box and its
    ''' description label. CheckData then re-marks the required fields.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmRehabCode
        frm.ShowDialog()
        If sREHAB_CODE <> "" Then
            txtREHABCODE.Text = sREHAB_CODE
            lblREHABCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_REHAB(txtREHABCODE.Text)
        End If
        txtat_DEVICE.Select()
        CheckData()
    End Sub

    ''' <summary>
    ''' Enter looks up the description and moves to the device box. CheckData runs on every key
    ''' press, not only on Enter.
    ''' </summary>
    Private Sub txtREHABCODE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREHABCODE.KeyDown
        If e.KeyCode = Keys.Enter Then
            lblREHABCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_REHAB(txtREHABCODE.Text)
            txtat_DEVICE.Select()
        End If
        CheckData()
    End Sub
    Private Sub txtREHABCODE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtREHABCODE.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' Device picker. frmat_Device_code returns its choice in sat_DEVICE_CODE, which is shown with
    ''' its name. Focus then moves to the count box.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New frmat_Device_code
        frm.ShowDialog()
        If sat_DEVICE_CODE <> "" Then
            txtat_DEVICE.Text = sat_DEVICE_CODE
            lblat_DEVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_at_DEVICE(txtat_DEVICE.Text)
        End If
        txtat_NO.Select()
    End Sub

    ''' <summary>
    ''' The count is checked only when a device code is present. It must convert with CDbl and is
    ''' rewritten as a whole number with #0, so 2.6 becomes 3. Text that does not convert, including
    ''' an empty box, shows a message and keeps focus here.
    ''' </summary>
    Private Sub txtat_NO_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtat_NO.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtat_DEVICE.Text <> "" Then

                    Try
                        txtat_NO.Text = CDbl(txtat_NO.Text).ToString("#0")
                    Catch ex As Exception
                        MessageBox.Show("ยังไม่บันทึกจำนวนอุปกรณ์!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtat_NO.SelectAll()
                        Exit Sub
                    End Try

                End If
                txtREHABPLACE.Select()

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave applies the same count rule. A bad value shows a message but does not stop focus from
    ''' moving.
    ''' </summary>
    Private Sub txtat_NO_Leave(sender As Object, e As System.EventArgs) Handles txtat_NO.Leave
        If txtat_DEVICE.Text <> "" Then

            Try
                txtat_NO.Text = CDbl(txtat_NO.Text).ToString("#0")
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtat_NO.SelectAll()
                Exit Sub
            End Try

        End If
    End Sub
    ''' <summary>
    ''' An empty place code is accepted; any other code must pass CheckHOSP. A valid or empty code
    ''' gets its name from SELECT_NAME_HOSPITAL, and focus moves to the provider box. An invalid
    ''' code turns pink and is selected again.
    ''' </summary>
    Private Sub txtREHABPLACE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtREHABPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtREHABPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtREHABPLACE.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtREHABPLACE.BackColor = Color.LightPink
                    txtREHABPLACE.Select()
                    txtREHABPLACE.SelectAll()
                Else
                    txtREHABPLACE.BackColor = Color.FromArgb(255, 255, 128)
                    lblREHABPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREHABPLACE.Text)
                    txtPROVIDER.Select()
                End If
                CheckData()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave version of the same place-code rule.
    ''' </summary>
    Private Sub txtREHABPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtREHABPLACE.Leave
        If txtREHABPLACE.Text.Replace("_", "") <> "" And CheckHOSP(txtREHABPLACE.Text) = False Then
            MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtREHABPLACE.BackColor = Color.LightPink
            txtREHABPLACE.Select()
            txtREHABPLACE.SelectAll()
        Else
            txtREHABPLACE.BackColor = Color.FromArgb(255, 255, 128)
            lblREHABPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREHABPLACE.Text)
            txtPROVIDER.Select()
        End If
        CheckData()
    End Sub

    ''' <summary>
    ''' frmHospSearch returns its choice in vTmpHcode, which is cleared after reading so that a
    ''' later search starts empty.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        If vTmpHcode <> "" Then
            txtREHABPLACE.Text = vTmpHcode
            vTmpHcode = ""
            lblREHABPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREHABPLACE.Text)
            txtPROVIDER.Select()
        End If
    End Sub

    ''' <summary>
    ''' A non-empty provider code must pass CheckPROVIDER. It is then copied into the combo's
    ''' SelectedValue, and focus goes to Save when Save is enabled. An invalid code shows a message,
    ''' is selected and skips CheckData.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPROVIDER.Text.Replace("_", "").Replace(" ", "") <> "" Then
                    Try
                        If CheckPROVIDER(txtPROVIDER.Text) = True Then
                            cboPROVIDER.SelectedValue = txtPROVIDER.Text
                            If cmdSave.Enabled = True Then
                                cmdSave.Focus()
                            End If
                        Else
                            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtPROVIDER.SelectAll()
                            Return
                        End If

                    Catch ex As Exception

                    End Try
                End If
                CheckData()

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave version of the provider check.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPROVIDER.Leave
        If txtPROVIDER.Text.Replace("_", "").Replace(" ", "") <> "" Then
            Try
                If CheckPROVIDER(txtPROVIDER.Text) = True Then
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                    If cmdSave.Enabled = True Then
                        cmdSave.Focus()
                    End If
                Else
                    MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPROVIDER.SelectAll()
                    Return
                End If

            Catch ex As Exception

            End Try
        End If
        CheckData()
    End Sub
    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, not when SelectedValue is set in code.
    ''' This lets the text-box handlers set the combo without the value being copied back here.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue

        CheckData()

    End Sub
    ''' <summary>
    ''' Soft delete after confirmation. The row in tmpROWID gets STATUS_AF '8', the update time and
    ''' vUSERID, which keeps it out of the ShowDataPID list. The list is then reloaded for pPID.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' The year of MySQL_Sysdate is reduced by 543 and the first 14 characters are kept. This
        ' gives yyyyMMddHHmmss in the form that DisplayData shifts back by 543 for display.
        Dim tmpDate As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_rehabilitation", " STATUS_AF = '8', D_UPDATE = '" & tmpDate & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearDataREHAB()
        ShowDataPID()
    End Sub

    ''' <summary>
    ''' Updates the row selected in the list (tmpROWID) with code, device, count, place and provider
    ''' from the entry fields, the current time and STATUS_AF '2'. With chkData False the user must
    ''' confirm first. No insert happens here. Save is enabled only by ListView1_Click and is turned
    ''' off after saving, deleting or loading a person.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If chkData = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        Dim tmpDateServ As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        tmpDateServ = (CDbl(tmpDateServ.ToString.Substring(0, 4)) - 543) & tmpDateServ.ToString.Substring(4, 4)
        ' Mask underscores and spaces are stripped from each code before it is written. The
        ' provider is written as typed.
        Dim tmpRehabCode As String = txtREHABCODE.Text.Replace("_", "").Replace(" ", "")
        Dim tmpat_DEVICE As String = txtat_DEVICE.Text.Replace("_", "").Replace(" ", "")
        Dim tmpat_NO As String = txtat_NO.Text.Replace("_", "").Replace(" ", "")
        Dim tmpHosp As String = txtREHABPLACE.Text.Replace("_", "").Replace(" ", "")
        Dim tmpProvider As String = txtPROVIDER.Text
        Dim tmpDATE As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_rehabilitation", "REHABCODE = '" & SqlText(tmpRehabCode) & "',at_DEVICE = '" & SqlText(tmpat_DEVICE) & "', at_NO = '" & SqlText(tmpat_NO) & "', REHABPLACE = '" & SqlText(tmpHosp) & "', PROVIDER = '" & SqlText(tmpProvider) & "',D_UPDATE = '" & tmpDATE & "',STATUS_AF = '2' ", "ROWID = '" & SqlText(tmpROWID) & "'")
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        ClearDataREHAB()
        ShowDataPID()
    End Sub
    ''' <summary>
    ''' Takes the ROWID from SubItems(0) of the selected item (the last one, if several are
    ''' selected) and loads that m_rehabilitation row into the entry fields. A row whose place
    ''' equals vHcode locks the place field and its search button. CheckData then marks the fields,
    ''' and Save and Delete are enabled.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim i As Integer = Nothing
        Dim ds As DataSet
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim lv As ListViewItem
            lv = ListView1.SelectedItems.Item(i)
            tmpROWID = lv.SubItems(0).Text
        Next
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_rehabilitation", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")

        If ds.Tables(0).Rows.Count > 0 Then
            ' Substring(0, 4) + 543 depends on late binding turning the string into a number, so
            ' 2024 becomes 2567 before the date is parsed and shown as dd/MM/yyyy.
            txtDATE_SERV.Text = Date.ParseExact((ds.Tables(0).Rows(0)("DATE_SERV").Substring(0, 4) + 543) & ds.Tables(0).Rows(0)("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtREHABCODE.Text = ds.Tables(0).Rows(0)("REHABCODE")
            lblREHABCODE.Text = ClsBusiness.Lc_Business.SELECT_NAME_REHAB(txtREHABCODE.Text)
            txtat_DEVICE.Text = ds.Tables(0).Rows(0)("at_DEVICE")
            lblat_DEVICE.Text = ClsBusiness.Lc_Business.SELECT_NAME_at_DEVICE(txtat_DEVICE.Text)
            txtat_NO.Text = ds.Tables(0).Rows(0)("at_NO")
            txtPROVIDER.Text = ds.Tables(0).Rows(0)("PROVIDER")
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
            txtREHABPLACE.Text = ds.Tables(0).Rows(0)("REHABPLACE")
            lblREHABPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREHABPLACE.Text)
            If txtREHABPLACE.Text = vHcode Then
                txtREHABPLACE.Enabled = False
                cmdHospDeath.Enabled = False
            End If

        End If

        CheckData()
        cmdSave.Enabled = True
        cmdDel.Enabled = True
    End Sub
    ''' <summary>
    ''' Escapes a value with MySqlHelper.EscapeString for use inside the single-quoted literals of
    ''' the query strings built in this form. Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
End Class
