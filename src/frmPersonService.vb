' Looks up one person by PID, HN, national ID (CID) or name, fills the header fields and photo,
' and builds a visit-history report on request. Each lookup handler must reduce its query to
' exactly one m_person row, copy that row's stored CID into tmpCID and call SearchData. SearchData
' clears the fields, re-reads the row by tmpCID, fills the controls and writes the PID to the
' shared pPID. cmdProcess_Click then reads txtPID, builds one string row per m_service visit from
' the diagnosis, drug and procedure tables, and binds the rows to a local report. Person, visit,
' diagnosis, drug and procedure queries all skip rows whose STATUS_AF is '8'.
Imports System.Globalization

Public Class frmPersonService
    ''' <summary>
    ''' tmpCID first holds the CID exactly as stored (encoded) so SearchData can query by it.
    ''' SearchData then overwrites it with the decoded text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = "", tmpPID As String = ""
    ''' <summary>
    ''' tmpEnter is set True when Enter is pressed in txtCID. Nothing shown sets it back, and
    ''' txtCID_Leave runs its own lookup only while it is False.
    ''' </summary>
    Dim tmpEnter As Boolean = False, tmpAdd As Boolean = False
    Dim tmpSex As String = "", tmpAge As String = "", tmpAgeM As String = "", tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = "", tmpDATESERV As String = "", tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = "", tmpHocde As String = ""
    Dim tmpUpdate As Boolean = False
    Dim icdTHAI As String = "0", icdTHAI2 As String = "0"
    Dim tmpDiagCode As String = ""
    Dim tmpShowData As Boolean = False
    ''' <summary>
    ''' Holds the single DataTable that cmdProcess_Click builds and hands to the report viewer.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared as Object, so Name and value are set by late binding. The same instance is re-added
    ''' after each DataSources.Clear, so every run replaces the previous binding.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Private Sub frmPersonService_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text <> "" Then
                    ' A lookup must match exactly one active row to load. Duplicates show an error
                    ' and leave the fields as they are. No match shows a warning and clears the
                    ' fields.
                    Dim dss = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text & "' AND STATUS_AF <> '8'")
                    If dss.Tables(0).Rows.Count = 1 Then
                        ' Stores the CID column value as stored, not the decoded number, because
                        ' SearchData compares it directly against the same column.
                        tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dss.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    ' Pressing Enter on an empty box passes focus along, so an operator can step
                    ' PID to HN to CID to name until one box holds a value.
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    Private Sub txtHN_KeyDown(sender As Object, e As KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtHN.Text <> "" Then
                    Dim dss = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text & "' AND STATUS_AF <> '8'")
                    If dss.Tables(0).Rows.Count = 1 Then
                        tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dss.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    ' Empty HN hands focus on to the CID box, continuing the search chain.
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    Private Sub txtCID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                tmpEnter = True
                ' Underscores and spaces are stripped first, so a box holding only those
                ' placeholder characters counts as empty and focus moves to the name search.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' CID is stored encoded, so the typed digits are passed through
                    ' ModEnCrypt.Encode and compared with the stored value. Records are only found
                    ' if they were written with the same encoding.
                    Dim dss = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")
                    If dss.Tables(0).Rows.Count = 1 Then
                        tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dss.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no active record has this CID, the user can open frmPersonAdd
                        ' modally. The fields are cleared and tmpAdd is set first. No search is
                        ' rerun after the dialog closes.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpCID As String = ""
                            tmpCID = txtCID.Text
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
    ''' Repeats the CID lookup when focus leaves the box without Enter. There is no Try block here,
    ''' so an exception from the query or from SearchData is not caught in this handler.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As EventArgs) Handles txtCID.Leave
        If Not tmpEnter Then
            Dim dss = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If dss.Tables(0).Rows.Count = 1 Then
                tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf dss.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpCID As String = ""
                    tmpCID = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    Dim frm As New frmPersonAdd
                    frm.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' A name search runs only when the PID and CID boxes are empty and SearchForm is
                ' an empty string.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName carries the typed name to frmNameSearch and is cleared when the
                        ' dialog closes. Afterwards a non-empty pPID is taken as the chosen
                        ' person's PID.
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""
                        If pPID <> "" Then
                            ' Resolves the PID picked in the dialog back to one m_person row,
                            ' using the same one, many and none rules as the PID box.
                            Dim dss = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dss.Tables(0).Rows.Count = 1 Then
                                tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf dss.Tables(0).Rows.Count > 1 Then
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

    Private Sub txtLName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        ' Sends both surname and given name to frmNameSearch, so the dialog can
                        ' match on both.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim dss = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dss.Tables(0).Rows.Count = 1 Then
                                tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf dss.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' Reached only when the dialog returned no PID, or one row was found and
                        ' SearchData has just set pPID. Both cases end with pPID empty.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills every header control from the row whose CID equals tmpCID. ClearData runs first, so a
    ''' field that is null in the row stays blank. txtSex, the photo and the tmp* age values are not
    ''' cleared there, so they keep earlier values unless overwritten below.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Dim strName As String = ""
        Dim dss = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If dss.Tables(0).Rows.Count > 0 Then


            txtPID.Text = dss.Tables(0).Rows(0).Item("PID").ToString
            ' Publishes the loaded PID and HID through the shared pPID and hHID for other forms.
            pPID = txtPID.Text
            hHID = dss.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(dss.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = dss.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("CID")) Then
                ' Once decoded, txtCID and tmpCID both hold the readable ID, which ShowImage later
                ' uses as its key into m_image_person.
                txtCID.Text = ModEnCrypt.Decode(dss.Tables(0).Rows(0).Item("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("PRENAME")) Then
                strName = dss.Tables(0).Rows(0).Item("PRENAME").ToString
                ' PRENAME is a code; its looked-up title is put directly in front of the decoded
                ' given name in txtName.
                strName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(strName)
            Else
                strName = Nothing
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = strName & ModEnCrypt.Decode(dss.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(dss.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(dss.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = dss.Tables(0).Rows(0).Item("SEX").ToString
                ' Only "1" and "2" are mapped to text. Any other non-null value leaves txtSex
                ' unchanged, because ClearData does not reset it.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If

            ' BIRTH is expected as 8 characters in yyyyMMdd form; Substring throws on anything
            ' shorter.
            If Not IsDBNull(dss.Tables(0).Rows(0).Item("BIRTH")) And dss.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                Dim chk As String = ""
                ' Adds 543 to the four-digit year and keeps MMdd, e.g. "19900515" becomes
                ' "25330515". ParseExact reads this with CurrentCulture's calendar. Under a
                ' Buddhist-era calendar, 2533 maps back to Gregorian 1990; under a Gregorian
                ' culture it stays year 2533.
                chk = CDbl(dss.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dss.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim newB As DateTime = DateTime.ParseExact(chk, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' The parsed date is formatted as dd/MM/yyyy and passed to ModEnCrypt.CheckDate.
                ' The date is shown only if that check passes; otherwise the age box gets an
                ' invalid-date message.
                If ModEnCrypt.CheckDate(newB.ToString("dd/MM/yyyy")) Then
                    txtBIRTH.Text = DateTime.ParseExact(chk, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim d As DateTime
                    d = DateTime.ParseExact(chk, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim year As Integer = 0
                    Dim month As Integer = 0
                    Dim age As Integer = 0
                    Dim displayAge As String = Nothing
                    If d < DateTime.Now Then
                        Dim span As TimeSpan = DateTime.Now - d
                        ' The elapsed ticks become a DateTime counted from 1 January of year 1, so
                        ' subtracting 1 from Year, Month and Day splits the span. For example, 400
                        ' days gives 0002-02-05, shown as 1 year, 1 month, 4 days. Month lengths
                        ' come from that base calendar, not from the birth month.
                        Dim rawAge As New DateTime(span.Ticks)
                        year = rawAge.Year - 1
                        month = rawAge.Month - 1
                        age = rawAge.Day - 1
                        txtAGE.Text = year.ToString & " ปี " & month.ToString & " เดือน " & age.ToString & " วัน "
                        ' Keeps the age parts as strings in tmpAge, tmpAgeM and tmpAgeD alongside
                        ' the display text.
                        tmpAge = year.ToString
                        tmpAgeM = month.ToString
                        tmpAgeD = age.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", the photo is a file under PicPer. It tries PID.png, PID.jpg,
            ' CID.png, then the CID with spaces removed plus .jpg. If none exists, it falls back
            ' to a man or woman default chosen by SEX "1" or any other value. Other vImage values
            ' read the photo from the database through ShowImage.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text.Replace(" ", "") & ".jpg")
                Else
                    If dss.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the photo stored as bytes in m_image_person for the decoded CID. It depends on
    ''' SearchData having set txtCID and tmpSex first.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim img As Image
            Dim imgBytes As Byte()
            Dim ms As IO.MemoryStream
            Try
                ' If the byte cast or image decoding fails, the handler simply returns. The
                ' picture box keeps its previous image, since ClearData never resets it.
                imgBytes = DirectCast(ds.Tables(0).Rows(0)("IMG"), Byte())
                ms = New IO.MemoryStream(imgBytes)
                img = Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception
                Exit Sub
            End Try
        Else
            ' When there is no stored image, the default picture is chosen from tmpSex: "1" picks
            ' the man image, anything else the woman image.
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Empties only the seven text boxes. The sex box, photo, pPID and the tmp* fields keep their
    ''' values.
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

    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Works like the name search, but the PID comes back in pPID from frmSearchPersonFromHome. An
    ''' empty pPID after the dialog does nothing.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As Object, e As EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()
        If pPID <> "" Then
            Dim dss = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If dss.Tables(0).Rows.Count = 1 Then
                tmpCID = dss.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf dss.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Builds the report for the PID currently in txtPID, so a person must be loaded first. With no
    ''' matching visits, nothing is rebound and the viewer keeps its earlier content.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet
        ' Checked means every visit. Otherwise only visits between the two pickers, inclusive, are
        ' included, and results are sorted newest first in both cases.
        If CheckBox1.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A  JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE) ", " WHERE A.PID = '" & txtPID.Text & "' AND A.STATUS_AF <> '8'  ORDER BY DATE_SERV DESC ")
        Else
            ' Each picker date is formatted yyyyMMdd in the current culture and has 543 taken off
            ' its year. Under a Buddhist-era calendar, 1 March 2567 becomes "20240301". That
            ' string is compared as text against DATE_SERV, which orders correctly because
            ' yyyyMMdd strings sort like dates.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service A  JOIN m_person B ON(A.PID = B.PID) LEFT JOIN l_icd10 ON(PDX = CODE) ", " WHERE A.PID = '" & txtPID.Text & "' AND (DATE_SERV >= '" & CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND DATE_SERV <= '" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "') AND A.STATUS_AF <> '8'  ORDER BY DATE_SERV DESC ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            Dim num As String = ""
            Dim ArrDiag() As String = Nothing
            Dim dt As New DataTable
            dt.Clear()
            ' Fifteen string columns match the report's field layout. Only FIELD1 to FIELD5 and
            ' FIELD7 to FIELD9 are filled below; the rest stay empty.
            Dim dc1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim dc2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim dc3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim dc4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim dc5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim dc6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim dc7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim dc8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim dc9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim dc10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim dc11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim dc12 As New DataColumn("FIELD12", Type.GetType("System.String"))
            Dim dc13 As New DataColumn("FIELD13", Type.GetType("System.String"))
            Dim dc14 As New DataColumn("FIELD14", Type.GetType("System.String"))
            Dim dc15 As New DataColumn("FIELD15", Type.GetType("System.String"))
            dt.Columns.Add(dc1)
            dt.Columns.Add(dc2)
            dt.Columns.Add(dc3)
            dt.Columns.Add(dc4)
            dt.Columns.Add(dc5)
            dt.Columns.Add(dc6)
            dt.Columns.Add(dc7)
            dt.Columns.Add(dc8)
            dt.Columns.Add(dc9)
            dt.Columns.Add(dc10)
            dt.Columns.Add(dc11)
            dt.Columns.Add(dc12)
            dt.Columns.Add(dc13)
            dt.Columns.Add(dc14)
            dt.Columns.Add(dc15)
            Dim strDiag As String = ""
            Dim strPDX As String = ""
            Dim strName As String = ""
            Dim strProvider As String = ""
            Dim strDep As String = ""
            Dim strProed As String = ""
            Try
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    Dim count As Integer = i + 1
                    ' The running number starts at 1. Because rows come newest first, number 1 is
                    ' the latest visit.
                    num = count.ToString
                    Dim dr As DataRow = ds.Tables(0).Rows(i)
                    ' Clearing inside the loop leaves dsRpt with no tables until dt is added after
                    ' the loop, so the report always receives exactly one table.
                    dsRpt.Tables.Clear()
                    Dim dr2 As DataRow = dt.NewRow()
                    ' Every row repeats the facility name for vHcode, with its abbreviated prefix
                    ' expanded to the full wording.
                    dr2("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    dr2("FIELD2") = num
                    dr2("FIELD4") = dr("HN")

                    If IsDBNull(dr("BIRTH")) Then
                        strDiag = "ไม่มีข้อมูล"
                    Else
                        If dr("BIRTH") <> "" Then
                            Dim chk As String = ""
                            ' Age is measured at the visit date instead of today. Both BIRTH and
                            ' DATE_SERV go through the same +543 conversion, and the result is
                            ' written as years/months/days, e.g. "33/2/10".
                            chk = CDbl(dr("BIRTH").ToString.Substring(0, 4)) + 543 & dr("BIRTH").ToString.Substring(4, 4)
                            Dim newB As DateTime = DateTime.ParseExact(chk, "yyyyMMdd", CultureInfo.CurrentCulture)

                            If ModEnCrypt.CheckDate(newB.ToString("dd/MM/yyyy")) Then
                                Dim chkDateServ As String = ""
                                chkDateServ = CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4)

                                Dim ToDate As DateTime = DateTime.ParseExact(chkDateServ, "yyyyMMdd", CultureInfo.CurrentCulture)
                                Dim FromDate As DateTime = DateTime.ParseExact(chk, "yyyyMMdd", CultureInfo.CurrentCulture)
                                Dim year As Integer = 0
                                Dim month As Integer = 0
                                Dim Days As Integer = 0
                                Dim displayAge As String = Nothing
                                If FromDate < ToDate Then
                                    Dim span As TimeSpan = ToDate - FromDate
                                    Dim rawAge As New DateTime(span.Ticks)

                                    year = rawAge.Year - 1
                                    month = rawAge.Month - 1
                                    Days = rawAge.Day - 1

                                    strDiag = year.ToString & "/" & month.ToString & "/" & Days.ToString
                                Else
                                    strDiag = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If
                            Else
                                ' If the birth date fails CheckDate, the age text is left empty
                                ' rather than showing a message.
                                strDiag = ""
                            End If
                        Else
                            strDiag = "ไม่มีข้อมูล"
                        End If
                    End If

                    ' FIELD3 puts the visit date, shown as "d MMM yyyy" in the current culture,
                    ' above the age line built in strDiag.
                    dr2("FIELD3") = DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy") & vbNewLine & "อายุ : " & strDiag
                    If Not IsDBNull(dr("PRENAME")) Then
                        strName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                    End If
                    ' The identity line is wrapped in its own Try, so a decode or address-lookup
                    ' failure marks only this row with an error text instead of stopping the whole
                    ' report.
                    Try
                        dr2("FIELD5") = " ชื่อ - นามสกุล : " & strName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")) &
                            " เลขประชาชน : " & ModEnCrypt.Decode(dr("CID")) &
                            " HN : " & dr("HN") & " ที่อยู่ : " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))
                    Catch ex As Exception
                        dr2("FIELD5") = "มีข้อผิดพลาด!!!"
                    End Try
                    ' Diagnoses for the visit are ordered by DIAGTYPE. The first row is labelled
                    ' PDx and also supplies the provider name; later rows are labelled SDx and
                    ' numbered from 1.
                    Dim ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("DIAGCODE,DESC_THAI,PROVIDER", "m_diagnosis_opd A JOIN l_icd10 B ON(A.DIAGCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & dr("SEQ") & "' ORDER BY DIAGTYPE")
                    If ds3.Tables(0).Rows.Count > 0 Then
                        For x As Integer = 0 To ds3.Tables(0).Rows.Count - 1
                            If x = 0 Then
                                strPDX = "PDx : " & ds3.Tables(0).Rows(x).Item("DIAGCODE") & " " & ds3.Tables(0).Rows(x).Item("DESC_THAI")
                                strProvider = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(ds3.Tables(0).Rows(x).Item("PROVIDER"))
                            Else
                                strPDX = strPDX & vbNewLine & "SDx : " & x.ToString & ". " & ds3.Tables(0).Rows(x).Item("DIAGCODE") & " " & ds3.Tables(0).Rows(x).Item("DESC_THAI")
                            End If
                        Next

                    Else
                        strPDX = "'"
                    End If

                    ' FIELD7 stacks chief complaint, diagnoses, provider, insurance type and card
                    ' number, main facility, and the cost, price and paid amounts, one per line.
                    dr2("FIELD7") = "อาการสำคัญ : " & dr("CHIEFCOMP") & vbNewLine & strPDX & vbNewLine & "ผู้วินิจฉัย/รักษา : " &
                    strProvider & vbNewLine & "สิทธิ : " & ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(dr("INSTYPE")) & vbNewLine & "เลขบัตร : " & dr("INSID") & vbNewLine & "หน่วยบริการหลัก : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("MAIN")) & vbNewLine &
                     "ต้นทุน : " & dr("COST") & vbNewLine & "ค่าบริการ : " & dr("PRICE") & vbNewLine & "จ่ายจริง : " & dr("PAYPRICE")

                    ' IFNULL makes DRUG_DOSE an empty string rather than null before it is passed
                    ' to the dose-name lookup.
                    Dim ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT,IFNULL(DRUG_DOSE,'') AS DRUG_DOSE", "m_drug_opd", "WHERE STATUS_AF <> '8' AND SEQ = '" & dr("SEQ") & "'")
                    If ds4.Tables(0).Rows.Count > 0 Then
                        For xx As Integer = 0 To ds4.Tables(0).Rows.Count - 1
                            If xx = 0 Then
                                ' Drugs are numbered from 1 with the amount in brackets. Only the
                                ' entries after the first have the dose description appended.
                                strDep = xx + 1 & ". " & ds4.Tables(0).Rows(xx).Item("DNAME") & " (" & ds4.Tables(0).Rows(xx).Item("AMOUNT") & ")"
                            Else
                                strDep = strDep & vbNewLine & xx + 1 & ". " & ds4.Tables(0).Rows(xx).Item("DNAME") & " (" & ds4.Tables(0).Rows(xx).Item("AMOUNT") & ") - " & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(ds4.Tables(0).Rows(xx).Item("DRUG_DOSE")).Replace("  ", "")
                            End If
                        Next
                    Else
                        strDep = ""
                    End If

                    ' Procedures are joined to l_icd9 for their descriptions and numbered from 1
                    ' in the order the query returns them.
                    Dim ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("PROCEDCODE,DESC_THA", "m_procedure_opd A JOIN l_icd9 B ON(A.PROCEDCODE = B.CODE) ", "WHERE STATUS_AF <> '8' AND SEQ = '" & dr("SEQ") & "'")
                    If ds5.Tables(0).Rows.Count > 0 Then
                        For xxx As Integer = 0 To ds5.Tables(0).Rows.Count - 1
                            If xxx = 0 Then
                                strProed = xxx + 1 & ". " & ds5.Tables(0).Rows(xxx).Item("PROCEDCODE") & " " & ds5.Tables(0).Rows(xxx).Item("DESC_THA")
                            Else
                                strProed = strProed & vbNewLine & xxx + 1 & ". " & ds5.Tables(0).Rows(xxx).Item("PROCEDCODE") & " " & ds5.Tables(0).Rows(xxx).Item("DESC_THA")
                            End If
                        Next
                    Else
                        strProed = ""
                    End If
                    ' FIELD8 combines the drug list and the procedure list, each under its own
                    ' heading line.
                    dr2("FIELD8") = "ยา : " & vbNewLine & strDep & vbNewLine & "หัตถการ : " & vbNewLine & strProed
                    ' FIELD9 repeats the three money lines already included at the end of FIELD7.
                    dr2("FIELD9") = "ต้นทุน : " & dr("COST") & vbNewLine & "ค่าบริการ : " & dr("PRICE") & vbNewLine & "จ่ายจริง : " & dr("PAYPRICE")
                    dt.Rows.Add(dr2)
                Next
                dsRpt.Tables.Add(dt)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            Dim rpPar As Microsoft.Reporting.WinForms.ReportParameter
            rpPar = New Microsoft.Reporting.WinForms.ReportParameter("RateId")
            ' The report definition is loaded from the Reports folder next to the executable on
            ' every run.
            ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptServicePerson.rdlc"
            ReportViewer1.LocalReport.DataSources.Clear()
            ' The data source name has to match the dataset name defined in the rdlc file, or the
            ' report's dataset finds no data.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            ReportViewer1.RefreshReport()
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
