' Looks up one person in m_person by PID, HN, citizen ID or name, fills the header boxes and
' photo, then lists that person's m_dental service rows in ListView1 and builds a report table
' from the same rows. Each lookup path that finds exactly one person sets tmpCID to the stored CID
' value and calls SearchData. SearchData clears the boxes, reloads the person, computes the age
' and calls ShowData. ShowData and ShowDataError both pass their rows to DisplayData, which fills
' the list and replaces the single table in dsRpt2; cmdPrintReport2 binds dsRpt2.Tables(0), so
' DisplayData must have run before printing. The chosen person and row pass between this form and
' its dialogs through ModVariable fields such as pPID and pROWID.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports DPUruNet
Imports System.Data.OleDb
Imports System.Net.Mail
Imports MySql.Data.MySqlClient

Public Class frmDentalReport
    ''' <summary>
    ''' Holds the CID to search by. Lookups store the raw CID column value here before calling
    ''' SearchData, which queries with it and then overwrites it with the decoded number shown in
    ''' txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set once Enter is pressed in txtCID; txtCID_Leave runs its own lookup only while this is
    ''' still False, so leaving the box after an Enter search does not search a second time.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Raw SEX code of the loaded person, set in SearchData and read later by ShowImage to pick the
    ''' default picture.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Together with tmpAgeM and tmpAgeD, holds the years, months and days of the age computed in
    ''' SearchData, as text.
    ''' </summary>
    Dim tmpAge As String = ""
    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    Dim tmpFPTYPE As String = ""
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    ''' <summary>
    ''' Used only at the top of DisplayData's loop, where its tables are cleared; the report rows
    ''' live in dsRpt2.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' After DisplayData has run, holds one table: the report rows DisplayData last built.
    ''' cmdPrintReport2 binds its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Report data source kept on the form and reused; its Name and Value are set again on each
    ''' print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
    ''' <summary>
    ''' Edit and print start disabled and are enabled only after a row is picked or ShowData finds
    ''' rows. The ROWID and PROVIDER columns have width 0, so they are hidden. ListView1Action
    ''' depends on this column order: 0 ROWID, 1 PID, 2 HN, 4 name.
    ''' </summary>
    Private Sub frmDentalReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmdEdit.Enabled = False
        cmdPrintReport2.Enabled = False
        'Set ListView
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("ประเภท", 150, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub


    ''' <summary>
    ''' On Enter, a non-empty PID loads the person only when it matches exactly one row whose
    ''' STATUS_AF is not '8'. Two or more matches only show a warning; no match warns and clears the
    ''' boxes. An empty PID box moves focus to HN, which gives a PID, HN, CID, name chain.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            Dim nResult3 As String = ""
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' The typed PID goes through SqlText because it is placed inside a quoted SQL
                    ' literal.
                    Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If dsData.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsData.Tables(0).Rows(0)("CID").ToString
                        SearchData()

                    ElseIf dsData.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    End Sub

    ''' <summary>
    ''' Same one, many and none handling as the PID box, matched on HN instead; an empty HN box
    ''' moves focus to the CID box.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            Dim nResult3 As String = ""
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If dsData.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsData.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf dsData.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    End Sub

    ''' <summary>
    ''' The CID box holds a masked value, so underscores and spaces are stripped before the empty
    ''' test and before searching. An empty entry moves focus to the name box.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            Dim nResult As String = ""
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' m_person keeps CID in encoded form, so the cleaned number is passed through
                    ' ModEnCrypt.Encode before the comparison. Only the CID column is fetched,
                    ' because SearchData reloads the full row itself.
                    Dim dsCID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If dsCID.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsCID.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf dsCID.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Else
                        ' When nothing matches, the user may open frmPersonAdd. The boxes are
                        ' cleared first, and nothing is reloaded after the dialog closes.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpCardID As String = ""
                            tmpCardID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim frmPersonAdd As New frmPersonAdd
                            frmPersonAdd.ShowDialog()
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
    ''' Handles leaving the CID box without pressing Enter, using the same encode, lookup and add
    ''' prompt as the KeyDown path. It runs with whatever the box holds, including a blank box.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        If tmpEnter = False Then
            Dim dsCID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If dsCID.Tables(0).Rows.Count = 1 Then
                tmpCID = dsCID.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf dsCID.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", ModVariable.vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpCardID As String = ""
                    tmpCardID = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim frmPersonAdd As New frmPersonAdd
                    frmPersonAdd.ShowDialog()
                Else
                    Exit Sub
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Name search is offered only while the PID and CID boxes are empty and ModVariable.SearchForm
    ''' is empty. The first name goes to frmNameSearch through ModVariable.vName, which is cleared
    ''' after the dialog. A non-empty ModVariable.pPID afterwards is treated as the chosen person
    ''' and looked up like a typed PID.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And ModVariable.SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ModVariable.vName = txtName.Text
                        Dim frmN As New frmNameSearch
                        frmN.ShowDialog()
                        ModVariable.vName = ""
                        If ModVariable.pPID <> "" Then
                            Dim dsPID As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")
                            If dsPID.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsPID.Tables(0).Rows(0)("CID").ToString
                                SearchData()

                            ElseIf dsPID.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
    ''' Same flow as the first-name search, but passes both vName and vLname. After a single match
    ''' has loaded, pPID is cleared, which undoes the value SearchData set. The many and none
    ''' branches exit before that point and leave pPID as it was.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And ModVariable.SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        ModVariable.vLname = txtLName.Text
                        ModVariable.vName = txtName.Text
                        Dim frmN As New frmNameSearch
                        frmN.ShowDialog()
                        ModVariable.vLname = ""
                        If ModVariable.pPID <> "" Then
                            Dim dsPID As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")
                            If dsPID.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsPID.Tables(0).Rows(0)("CID").ToString
                                SearchData()

                            ElseIf dsPID.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If
                        End If
                        ModVariable.pPID = ""

                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose stored CID equals tmpCID into the header boxes and photo, computes
    ''' the age, then calls ShowData for that person's dental rows. Callers must set tmpCID first.
    ''' ClearData runs before the query, so when no row matches the boxes stay blank and the list
    ''' keeps its old contents.
    ''' </summary>
    Private Sub SearchData()
        Dim nCID As String = ""
        ClearData()
        Dim tmpPTTYPE As String = ""
        Dim dsData As DataSet
        dsData = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        ' Only the first matching row is read.
        If dsData.Tables(0).Rows.Count > 0 Then
            txtPID.Text = dsData.Tables(0).Rows(0)("PID").ToString
            ' Later searches, the edit dialog and other forms read the current person through
            ' these shared ModVariable values.
            ModVariable.pPID = txtPID.Text
            ModVariable.hHID = dsData.Tables(0).Rows(0)("HID").ToString
            If Not IsDBNull(dsData.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = dsData.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(dsData.Tables(0).Rows(0)("CID")) Then
                ' From here on, tmpCID holds the decoded number rather than the stored column
                ' value.
                txtCID.Text = ModEnCrypt.Decode(dsData.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            ' The prefix code is converted to its title text by ClsBusiness and placed directly
            ' before the first name, with no space between them.
            If Not IsDBNull(dsData.Tables(0).Rows(0)("PRENAME")) Then
                nCID = dsData.Tables(0).Rows(0)("PRENAME").ToString
                nCID = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(nCID)
            Else
                nCID = Nothing
            End If

            If Not IsDBNull(dsData.Tables(0).Rows(0)("NAME")) Then
                txtName.Text = nCID & ModEnCrypt.Decode(dsData.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(dsData.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(dsData.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(dsData.Tables(0).Rows(0)("SEX")) Then
                tmpSex = dsData.Tables(0).Rows(0)("SEX").ToString
                ' SEX codes other than "1" and "2" leave txtSex unchanged, and ClearData does not
                ' reset txtSex either.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            'Show Image
            If ModVariable.vImage = "0" Then
                ' With vImage "0", the photo comes from files under ModVariable.PicPer, tried in
                ' this order: PID.png, PID.jpg, CID.png, CID.jpg, then man.png for SEX "1" and
                ' woman.png otherwise. Any other vImage value loads the picture from the database
                ' through ShowImage.
                If System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(ModVariable.PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & txtCID.Text & ".jpg")
                ElseIf dsData.Tables(0).Rows(0)("SEX") = "1" Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & "man.png")
                Else
                    PictureBox1.Image = System.Drawing.Image.FromFile(ModVariable.PicPer & "woman.png")
                End If
            Else
                ShowImage()
            End If

            ' BIRTH is expected as yyyyMMdd text of at least eight characters.
            If Not IsDBNull(dsData.Tables(0).Rows(0)("BIRTH")) And dsData.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim tmpBirth As String = ""
                ' The year is shifted by 543 before parsing. For "20010315", VB adds 2001 + 543
                ' numerically to get 2544, then & appends the remaining "0315", which gives
                ' "25440315".
                tmpBirth = dsData.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4) + 543 & dsData.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim nBirth As Date
                ' nBirth is used only to feed CheckDate in dd/MM/yyyy form. txtBIRTH and the age
                ' are filled only when CheckDate returns True.
                nBirth = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If ModEnCrypt.CheckDate(nBirth.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    'คำนวณอายุ
                    Dim selectedDate As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim myAge As Integer = Nothing
                    Dim myAgeM As Integer = Nothing
                    Dim myAgeD As Integer = Nothing
                    Dim age As String = Nothing
                    If selectedDate < Date.Now Then
                        ' The elapsed span is turned into a DateTime counted from 1 January of
                        ' year 1, and 1 is subtracted from each part. Example: 400 days gives
                        ' 0002-02-05, so 1 year, 1 month and 4 days. Month lengths come from that
                        ' early calendar, not from the months after the birth date.
                        Dim span As TimeSpan = (Date.Now - selectedDate)
                        Dim dtDob As New DateTime(span.Ticks)
                        myAge = dtDob.Year - 1
                        myAgeM = dtDob.Month - 1
                        myAgeD = dtDob.Day - 1
                        txtAGE.Text = myAge.ToString + " ปี " + myAgeM.ToString + " เดือน " + myAgeD.ToString + " วัน "
                        tmpAge = myAge.ToString
                        tmpAgeM = myAgeM.ToString
                        tmpAgeD = myAgeD.ToString
                    Else
                        ' CheckDate rejected the date, so the invalid-date text replaces the age;
                        ' a birth date on or after now gets the same text from the branch above.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' ShowData queries by txtPID, which was filled at the top of this method.
            ShowData()
        End If

    End Sub
    ''' <summary>
    ''' Reads the IMG bytes of the first m_image_person row for txtCID and shows them. Any failure
    ''' while converting the bytes to an image is swallowed and leaves the previous picture. With no
    ''' row, the default man or woman picture is chosen from tmpSex, which SearchData sets before
    ''' calling this method.
    ''' </summary>
    Private Sub ShowImage()
        ' At this point txtCID holds the decoded number set by SearchData, so the image table is
        ' matched on that text.
        Dim dsImg As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")

        If dsImg.Tables(0).Rows.Count > 0 Then
            Try
                Dim CIMG() As Byte
                'Unbox picture 
                'นับไบต์จำนวนไบต์
                CIMG = dsImg.Tables(0).Rows(0)("IMG")
                'สร้าง stream จากอาเรย์ 
                Dim stmCIMG As New System.IO.MemoryStream(CIMG)
                'สร้าง images จาก stream
                Dim bmpCIMG As System.Drawing.Image
                bmpCIMG = System.Drawing.Image.FromStream(stmCIMG)
                PictureBox1.Image = bmpCIMG 'show image
                stmCIMG.Close()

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
    ''' Blanks the search and header text boxes. txtSex, the picture and the list are left
    ''' unchanged.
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
    ''' Prepares a value for use inside a single-quoted SQL literal built by concatenation: each
    ''' backslash is doubled, then each single quote is doubled. Example: O'Ne\l becomes O''Ne\\l. A
    ''' Nothing argument throws, because Replace is called on it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Lists the dental rows of the person in txtPID, skipping rows whose A.STATUS_AF is '8', and
    ''' joins m_person for the name and birth date. Printing is enabled only when at least one row
    ''' comes back. With no rows the list is emptied, but dsRpt2 keeps the table from the previous
    ''' DisplayData.
    ''' </summary>
    Private Sub ShowData()
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,DENTTYPE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_A,B.STATUS_AF AS STATUS_AF_B,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM", "m_dental A LEFT JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & SqlText(txtPID.Text) & "' AND A.STATUS_AF <> '8' ORDER BY NAME,LNAME ")

        If dsData.Tables(0).Rows.Count > 0 Then
            DisplayData(dsData)
            ' The count uses a thousands separator, so 1234 rows show as 1,234.
            Label2.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True

        Else

            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Lists every dental row whose DATE_SERV falls within the two date pickers, for all persons
    ''' and without the STATUS_AF filter. Each picker's yyyyMMdd text has 543 taken off its year.
    ''' For example, 25670105 becomes 2024 followed by "0105", which is 20240105, and the values are
    ''' compared without quotes. Unlike ShowData, this method never changes whether cmdPrintReport2
    ''' is enabled.
    ''' </summary>
    Private Sub ShowDataError()
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,DENTTYPE,PROVIDER,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_A,B.STATUS_AF AS STATUS_AF_B,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM", "m_dental A LEFT JOIN m_person B ON(A.PID = B.PID)", "WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") ORDER BY NAME,LNAME ")

        If dsData.Tables(0).Rows.Count > 0 Then
            DisplayData(dsData)
            Label2.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView1 from the given rows. In the same pass it builds a new string table with
    ''' columns FIELD1 to FIELD28 and puts it in dsRpt2 in place of any earlier table. Each row must
    ''' carry the columns selected in ShowData, including ROWID, STATUS_AF_A and the dental count,
    ''' need and gum columns.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim nLOCATSTD As DataRow
        Dim dPID As DataColumn = Nothing
        Dim dHN As DataColumn = Nothing
        Dim dCID As DataColumn = Nothing
        Dim dPRENAME As DataColumn = Nothing
        Dim dNAME As DataColumn = Nothing
        Dim dLname As DataColumn = Nothing
        Dim dBirth As DataColumn = Nothing
        Dim dDate_SERV As DataColumn = Nothing
        Dim dDENTTYPE As DataColumn = Nothing
        Dim dPROVIDER As DataColumn = Nothing
        Dim dPTEETH As DataColumn = Nothing
        Dim dPCARIES As DataColumn = Nothing
        Dim dPFILLING As DataColumn = Nothing
        Dim dPEXTRACT As DataColumn = Nothing
        Dim dDTEETH As DataColumn = Nothing
        Dim dDCARIES As DataColumn = Nothing
        Dim dDFILLING As DataColumn = Nothing
        Dim dDEXTRACT As DataColumn = Nothing
        Dim dNEED_FLUORIDE As DataColumn = Nothing
        Dim dNEED_SCALING As DataColumn = Nothing
        Dim dNEED_SEALANT As DataColumn = Nothing
        Dim dNEED_PFILLING As DataColumn = Nothing
        Dim dNEED_DFILLING As DataColumn = Nothing
        Dim dNEED_PEXTRACT As DataColumn = Nothing
        Dim dNEED_DEXTRACT As DataColumn = Nothing
        Dim dNPROSTHESIS As DataColumn = Nothing
        Dim dPERMANENT_PERMA As DataColumn = Nothing
        Dim dPERMANENT_PROST As DataColumn = Nothing
        Dim tmpPRENAME As String = ""
        Dim nRowDetail As DataTable = Nothing
        nRowDetail = New DataTable()
        nRowDetail.Clear()


        ' The variable names do not match what the slots end up holding. FIELD9 to FIELD16 receive
        ' the tooth counts and FIELD17 to FIELD28 the needs and gum values, while FIELD4, FIELD5,
        ' FIELD6 and FIELD8 are never set.
        dPID = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        dHN = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        dCID = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        dPRENAME = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        dNAME = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        dLname = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        dBirth = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        dDate_SERV = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        dDENTTYPE = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        dPROVIDER = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        dPTEETH = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        dPCARIES = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        dPFILLING = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        dPEXTRACT = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        dDTEETH = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        dDCARIES = New DataColumn("FIELD16", System.Type.GetType("System.String"))
        dDFILLING = New DataColumn("FIELD17", System.Type.GetType("System.String"))
        dDEXTRACT = New DataColumn("FIELD18", System.Type.GetType("System.String"))
        dNEED_FLUORIDE = New DataColumn("FIELD19", System.Type.GetType("System.String"))
        dNEED_SCALING = New DataColumn("FIELD20", System.Type.GetType("System.String"))
        dNEED_SEALANT = New DataColumn("FIELD21", System.Type.GetType("System.String"))
        dNEED_PFILLING = New DataColumn("FIELD22", System.Type.GetType("System.String"))
        dNEED_DFILLING = New DataColumn("FIELD23", System.Type.GetType("System.String"))
        dNEED_PEXTRACT = New DataColumn("FIELD24", System.Type.GetType("System.String"))
        dNEED_DEXTRACT = New DataColumn("FIELD25", System.Type.GetType("System.String"))
        dNPROSTHESIS = New DataColumn("FIELD26", System.Type.GetType("System.String"))
        dPERMANENT_PERMA = New DataColumn("FIELD27", System.Type.GetType("System.String"))
        dPERMANENT_PROST = New DataColumn("FIELD28", System.Type.GetType("System.String"))

        nRowDetail.Columns.Add(dPID)
        nRowDetail.Columns.Add(dHN)
        nRowDetail.Columns.Add(dCID)
        nRowDetail.Columns.Add(dPRENAME)
        nRowDetail.Columns.Add(dNAME)
        nRowDetail.Columns.Add(dLname)
        nRowDetail.Columns.Add(dBirth)
        nRowDetail.Columns.Add(dDate_SERV)

        nRowDetail.Columns.Add(dDENTTYPE)
        nRowDetail.Columns.Add(dPROVIDER)
        nRowDetail.Columns.Add(dPTEETH)
        nRowDetail.Columns.Add(dPCARIES)
        nRowDetail.Columns.Add(dPFILLING)
        nRowDetail.Columns.Add(dPEXTRACT)
        nRowDetail.Columns.Add(dDTEETH)
        nRowDetail.Columns.Add(dDCARIES)
        nRowDetail.Columns.Add(dDFILLING)
        nRowDetail.Columns.Add(dDEXTRACT)

        nRowDetail.Columns.Add(dNEED_FLUORIDE)
        nRowDetail.Columns.Add(dNEED_SCALING)
        nRowDetail.Columns.Add(dNEED_SEALANT)
        nRowDetail.Columns.Add(dNEED_PFILLING)
        nRowDetail.Columns.Add(dNEED_DFILLING)
        nRowDetail.Columns.Add(dNEED_PEXTRACT)
        nRowDetail.Columns.Add(dNEED_DEXTRACT)
        nRowDetail.Columns.Add(dNPROSTHESIS)
        nRowDetail.Columns.Add(dPERMANENT_PERMA)
        nRowDetail.Columns.Add(dPERMANENT_PROST)

        ' An exception inside the loop skips EndUpdate and the dsRpt2 swap, and is shown in an
        ' Error002 message box.
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For nsum As Integer = 0 To ds.Tables(0).Rows.Count - 1
                nLOCATSTD = ds.Tables(0).Rows(nsum)
                dsRpt.Tables.Clear()

                Dim sRow As DataRow = nRowDetail.NewRow
                Dim item As ListViewItem
                If Not IsDBNull(nLOCATSTD("ROWID")) Then
                    ' The item text is ROWID, which ListView1Action later reads back as
                    ' SubItems(0).
                    item = ListView1.Items.Add(nLOCATSTD("ROWID"))
                Else
                    item = ListView1.Items.Add("")
                End If
                If Not IsDBNull(nLOCATSTD("PID")) Then
                    item.SubItems.Add(nLOCATSTD("PID"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(nLOCATSTD("HN")) Then
                    item.SubItems.Add(nLOCATSTD("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(nLOCATSTD("CID")) Then
                    ' CID, NAME and LNAME are stored encoded and are decoded only for display.
                    item.SubItems.Add(ModEnCrypt.Decode(nLOCATSTD("CID")))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(nLOCATSTD("PRENAME")) Then
                    tmpPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(nLOCATSTD("PRENAME"))
                End If
                item.SubItems.Add(tmpPRENAME & ModEnCrypt.Decode(nLOCATSTD("NAME")) & " " & ModEnCrypt.Decode(nLOCATSTD("LNAME")))

                If IsDBNull(nLOCATSTD("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    Dim tmpBirth As String = ""
                    ' Uses the same 543 year shift and age arithmetic as SearchData, but the
                    ' result goes only into the list cell. A birth date that CheckDate rejects
                    ' leaves the age cell blank.
                    tmpBirth = nLOCATSTD("BIRTH").ToString.Substring(0, 4) + 543 & nLOCATSTD("BIRTH").ToString.Substring(4, 4)
                    Dim nBirth As Date
                    nBirth = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    If ModEnCrypt.CheckDate(nBirth.ToString("dd/MM/yyyy")) = True Then
                        Dim selectedDate As Date = Date.ParseExact(tmpBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim myAge As Integer = Nothing
                        Dim myAgeM As Integer = Nothing
                        Dim myAgeD As Integer = Nothing
                        Dim age As String = Nothing
                        If selectedDate < Date.Now Then
                            Dim span As TimeSpan = (Date.Now - selectedDate)
                            Dim dtDob As New DateTime(span.Ticks)
                            myAge = dtDob.Year - 1
                            myAgeM = dtDob.Month - 1
                            myAgeD = dtDob.Day - 1
                            age = myAge.ToString + " ปี " + myAgeM.ToString + " เดือน " + myAgeD.ToString + " วัน "
                        Else
                            age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        item.SubItems.Add(age)
                    Else
                        item.SubItems.Add("")
                    End If
                End If
                If Not IsDBNull(nLOCATSTD("DATE_SERV")) Then
                    ' The list shows the service date as d MMM yyyy, while tmpDATESERV keeps a
                    ' two-digit-year form for the report's FIELD7. A null DATE_SERV leaves both
                    ' blank.
                    item.SubItems.Add(Date.ParseExact(nLOCATSTD("DATE_SERV").ToString.Substring(0, 4) + 543 & nLOCATSTD("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    tmpDATESERV = Date.ParseExact(nLOCATSTD("DATE_SERV").ToString.Substring(0, 4) + 543 & nLOCATSTD("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    item.SubItems.Add("")
                    tmpDATESERV = ""
                End If

                ' DENTTYPE codes 1 to 5 map to the group labels. Any other code leaves the cell
                ' blank, and a null value shows the not-recorded label.
                If Not IsDBNull(nLOCATSTD("DENTTYPE")) Then
                    If nLOCATSTD("DENTTYPE") = "1" Then
                        item.SubItems.Add("หญิงตั้งครรภ์")
                    ElseIf nLOCATSTD("DENTTYPE") = "2" Then
                        item.SubItems.Add("เด็กก่อนวัยเรียน")
                    ElseIf nLOCATSTD("DENTTYPE") = "3" Then
                        item.SubItems.Add("เด็กวัยเรียน")
                    ElseIf nLOCATSTD("DENTTYPE") = "4" Then
                        item.SubItems.Add("ผู้สูงอายุ")
                    ElseIf nLOCATSTD("DENTTYPE") = "5" Then
                        item.SubItems.Add("อื่นๆ")
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If
                ' The PROVIDER code is turned into a provider name by ClsBusiness; a null value
                ' shows the not-recorded label.
                If Not IsDBNull(nLOCATSTD("PROVIDER")) Then
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(nLOCATSTD("PROVIDER")))
                Else
                    item.SubItems.Add("ไม่บันทึก")
                End If

                ' Even rows get a light tint. A row whose STATUS_AF_A is "0" turns orange, and
                ' because that colour is set second it overrides the tint.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
                If Not IsDBNull(nLOCATSTD("STATUS_AF_A")) Then
                    If nLOCATSTD("STATUS_AF_A") = "0" Then
                        item.BackColor = Color.Orange
                    End If
                End If

                ' FIELD1 takes the name and birth date from the form's boxes, not from the row, so
                ' every report row repeats the person currently on screen. The address is looked
                ' up from the row's own PID.
                sRow("FIELD1") = ("ชื่อ - นามสกุล : " & txtName.Text & "   วันเดือนปีเกิด  " & txtBIRTH.Text)
                sRow("FIELD2") = ("ที่อยู่ :   " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(nLOCATSTD("PID")))
                sRow("FIELD3") = nLOCATSTD("PID")
                sRow("FIELD7") = tmpDATESERV
                If Not IsDBNull(nLOCATSTD("PTEETH")) Then
                    sRow("FIELD9") = nLOCATSTD("PTEETH")
                Else
                    sRow("FIELD9") = ""
                End If
                If Not IsDBNull(nLOCATSTD("PCARIES")) Then
                    sRow("FIELD10") = nLOCATSTD("PCARIES")
                Else
                    sRow("FIELD10") = ""
                End If
                If Not IsDBNull(nLOCATSTD("PFILLING")) Then
                    sRow("FIELD11") = nLOCATSTD("PFILLING")
                Else
                    sRow("FIELD11") = ""
                End If
                If Not IsDBNull(nLOCATSTD("PEXTRACT")) Then
                    sRow("FIELD12") = nLOCATSTD("PEXTRACT")
                Else
                    sRow("FIELD12") = ""
                End If
                If Not IsDBNull(nLOCATSTD("DTEETH")) Then
                    sRow("FIELD13") = nLOCATSTD("DTEETH")
                Else
                    sRow("FIELD13") = ""
                End If
                If Not IsDBNull(nLOCATSTD("DCARIES")) Then
                    sRow("FIELD14") = nLOCATSTD("DCARIES")
                Else
                    sRow("FIELD14") = ""
                End If
                If Not IsDBNull(nLOCATSTD("DFILLING")) Then
                    sRow("FIELD15") = nLOCATSTD("DFILLING")
                Else
                    sRow("FIELD15") = ""
                End If
                If Not IsDBNull(nLOCATSTD("DEXTRACT")) Then
                    sRow("FIELD16") = nLOCATSTD("DEXTRACT")
                Else
                    sRow("FIELD16") = ""
                End If
                ' Fluoride and scaling needs map code "1" to the do label and "2" to the do-not
                ' label; any other value, or null, becomes blank.
                If Not IsDBNull(nLOCATSTD("NEED_FLUORIDE")) Then
                    If nLOCATSTD("NEED_FLUORIDE") = "1" Then
                        sRow("FIELD17") = "ทา/เคลือบ"
                    ElseIf nLOCATSTD("NEED_FLUORIDE") = "2" Then
                        sRow("FIELD17") = "ไม่ทา/เคลือบ"
                    Else
                        sRow("FIELD17") = ""
                    End If
                Else
                    sRow("FIELD17") = ""
                End If
                If Not IsDBNull(nLOCATSTD("NEED_SCALING")) Then
                    If nLOCATSTD("NEED_SCALING") = "1" Then
                        sRow("FIELD18") = "ขูด"
                    ElseIf nLOCATSTD("NEED_SCALING") = "2" Then
                        sRow("FIELD18") = "ไม่ขูด"
                    Else
                        sRow("FIELD18") = ""
                    End If
                Else
                    sRow("FIELD18") = ""
                End If
                If Not IsDBNull(nLOCATSTD("NEED_SEALANT")) Then
                    sRow("FIELD19") = nLOCATSTD("NEED_SEALANT")
                Else
                    sRow("FIELD19") = ""
                End If
                If Not IsDBNull(nLOCATSTD("NEED_PFILLING")) Then
                    sRow("FIELD20") = nLOCATSTD("NEED_PFILLING")
                Else
                    sRow("FIELD20") = ""
                End If
                If Not IsDBNull(nLOCATSTD("NEED_DFILLING")) Then
                    sRow("FIELD21") = nLOCATSTD("NEED_DFILLING")
                Else
                    sRow("FIELD21") = ""
                End If
                If Not IsDBNull(nLOCATSTD("NEED_PEXTRACT")) Then
                    sRow("FIELD22") = nLOCATSTD("NEED_PEXTRACT")
                Else
                    sRow("FIELD22") = ""
                End If
                If Not IsDBNull(nLOCATSTD("NEED_DEXTRACT")) Then
                    sRow("FIELD23") = nLOCATSTD("NEED_DEXTRACT")
                Else
                    sRow("FIELD23") = ""
                End If
                ' NPROSTHESIS codes 1 to 4 map to the upper-and-lower, upper, lower and not-needed
                ' labels; anything else, or null, becomes blank.
                If Not IsDBNull(nLOCATSTD("NPROSTHESIS")) Then
                    If nLOCATSTD("NPROSTHESIS") = "1" Then
                        sRow("FIELD24") = "บนแ,ล่าง"
                    ElseIf nLOCATSTD("NPROSTHESIS") = "2" Then
                        sRow("FIELD24") = "บน"
                    ElseIf nLOCATSTD("NPROSTHESIS") = "3" Then
                        sRow("FIELD24") = "ล่าง"
                    ElseIf nLOCATSTD("NPROSTHESIS") = "4" Then
                        sRow("FIELD24") = "ไม่ต้องใส่"
                    Else
                        sRow("FIELD24") = ""
                    End If
                Else
                    sRow("FIELD24") = ""
                End If
                If Not IsDBNull(nLOCATSTD("PERMANENT_PERMA")) Then
                    sRow("FIELD25") = nLOCATSTD("PERMANENT_PERMA")
                Else
                    sRow("FIELD25") = ""
                End If
                If Not IsDBNull(nLOCATSTD("PERMANENT_PROST")) Then
                    sRow("FIELD26") = nLOCATSTD("PERMANENT_PROST")
                Else
                    sRow("FIELD26") = ""
                End If
                If Not IsDBNull(nLOCATSTD("PROSTHESIS_PROST")) Then
                    sRow("FIELD27") = nLOCATSTD("PROSTHESIS_PROST")
                Else
                    sRow("FIELD27") = ""
                End If
                If Not IsDBNull(nLOCATSTD("GUM")) Then
                    sRow("FIELD28") = nLOCATSTD("GUM")
                Else
                    sRow("FIELD28") = ""
                End If

                ' Each service row becomes exactly one report row, in the same order as the list.
                nRowDetail.Rows.Add(sRow)
            Next

            ListView1.EndUpdate()
            ' Clearing first leaves dsRpt2 holding only the newest table, which the print button
            ' reads as Tables(0).
            dsRpt2.Tables.Clear()
            dsRpt2.Tables.Add(nRowDetail)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sets ModVariable.ckFile to "DENTAL" before opening frmErrorList. Afterwards, a non-empty
    ''' pPID is put in the PID box and loaded like a typed PID; the exception handler covers only
    ''' that lookup.
    ''' </summary>
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ModVariable.ckFile = "DENTAL"
        Dim frmErr As New frmErrorList
        frmErr.ShowDialog()
        If ModVariable.pPID <> "" Then
            txtPID.Text = ModVariable.pPID
            Try
                Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If dsData.Tables(0).Rows.Count = 1 Then
                    tmpCID = dsData.Tables(0).Rows(0)("CID").ToString
                    SearchData()

                ElseIf dsData.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ClearData()
                    Exit Sub
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Lists all dental rows in the chosen date range, then clears the person boxes. Because
    ''' DisplayData runs first, report FIELD1 still carries whatever name was on screen before the
    ''' click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowDataError()
        ClearData()
    End Sub

    ''' <summary>
    ''' Copies the selected row's ROWID, PID and a name-plus-HN caption into ModVariable for
    ''' frmDental. When several rows are selected, the last one's values remain; when none is
    ''' selected, the earlier pROWID stays. Edit is enabled only for a non-empty ROWID.
    ''' </summary>
    Private Sub ListView1Action()
        Dim item As ListViewItem
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)
            ModVariable.pROWID = item.SubItems(0).Text
            ModVariable.pPID = item.SubItems(1).Text
            ModVariable.sName = item.SubItems(4).Text & " HN : " & item.SubItems(2).Text
        Next

        If ModVariable.pROWID <> "" Then
            cmdEdit.Enabled = True
        End If
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Opens frmDental for the row in ModVariable.pROWID, then clears pROWID and reloads the list
    ''' for txtPID so that saved changes show up.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If ModVariable.pROWID <> "" Then
            Dim frmPerson As New frmDental
            frmPerson.ShowDialog()
        End If
        ModVariable.pROWID = ""
        ShowData()
    End Sub

    ''' <summary>
    ''' A double-click selects the row and opens the editor in one step, with the same clear and
    ''' reload afterwards as cmdEdit.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()

        If ModVariable.pROWID <> "" Then
            Dim frmPerson As New frmDental
            frmPerson.ShowDialog()
        End If
        ModVariable.pROWID = ""
        ShowData()

    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd; nothing on this form is reloaded after it closes.
    ''' </summary>
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim frmPerson As New frmPersonAdd
        frmPerson.ShowDialog()

    End Sub

    ''' <summary>
    ''' frmSearchPersonFromHome hands back its choice through ModVariable.pPID, and a single live
    ''' match is loaded through SearchData.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frmPerson As New frmSearchPersonFromHome
        frmPerson.ShowDialog()
        If ModVariable.pPID <> "" Then
            Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(ModVariable.pPID) & "' AND STATUS_AF <> '8' ")
            If dsData.Tables(0).Rows.Count = 1 Then
                tmpCID = dsData.Tables(0).Rows(0)("CID").ToString
                SearchData()

            ElseIf dsData.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows rptDentalcheckPid.rdlc from the Reports folder under the start-up path, bound to the
    ''' table DisplayData last placed in dsRpt2. The data source name DataSet20F has to match the
    ''' dataset name defined in the .rdlc for the LocalReport to find its data.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim nPID As String = ""
        Dim frmReportView As New frmReportView
        Dim reportPath As String
        Dim rptDataSource As Microsoft.Reporting.WinForms.ReportDataSource
        Dim reportParameter As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalcheckPid.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"

        CurrentReportDataSource.Value = dsRpt2.Tables(0)
        rptDataSource = CurrentReportDataSource
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(rptDataSource)

        ' When ClsLicense.strForTest is "1", the report is set up but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmReportView.ShowDialog()
        End If

    End Sub
End Class
