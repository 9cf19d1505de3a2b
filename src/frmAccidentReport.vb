''' <summary>
''' Lets the user find one person by PID, HN, CID, name or household search, fill the person fields
''' and photo, and list that person's rows from m_accident; it can also list every accident row
''' whose service date falls between two pickers. Each lookup ends in SearchData, which clears the
''' fields, reloads the m_person row by tmpCID and then calls ShowData, while Button1 goes through
''' ShowDataError. Both list paths feed DisplayData. ShowDataDate records which listing is on
''' screen, so that after an edit dialog closes the same query is run again. pROWID, set from the
''' selected row, is cleared after each edit dialog closes.
''' </summary>
Public Class frmAccidentReport
    ''' <summary>
    ''' Key that SearchData puts into its WHERE on CID, so it must hold the value as it is stored in
    ''' m_person; SearchData then replaces it with the text shown in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Set once Enter is pressed in txtCID; while it is True, txtCID_Leave skips its lookup, so one
    ''' Enter does not query the database twice.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' SEX code of the loaded person ("1" or "2"); ShowImage uses it to choose the default picture.
    ''' </summary>
    Dim tmpSex As String = ""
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
    ''' True while the list holds the date-range result of ShowDataError and False after a
    ''' person-based search, so edits refresh the right listing.
    ''' </summary>
    Dim ShowDataDate As Boolean = False

    Private Sub frmAccidentReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdEdit.Enabled = False
        With ListView1
            ' The ROWID column has width 0, so it stays hidden but still holds the key that
            ' ListView1Action reads from the first column.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Left)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("วันที่เกิดอุบัติเหตุ", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' An empty PID moves focus to txtHN, so pressing Enter walks the user through the
                ' search fields in order.
                If Not txtPID.Text = "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    ' Only a single match is loaded; two or more matches show an error, and none
                    ' clears the form.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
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
    End Sub

    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If Not txtHN.Text = "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & EscapeSql(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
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
    End Sub

    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpEnter = True
                ' Underscores and spaces are removed first, so a field holding only those
                ' characters counts as empty and Enter moves on to txtName.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The typed CID goes through ModEnCrypt.Encode before the compare, because the
                    ' CID column holds values in that form; the CID read back is therefore already
                    ' in the form SearchData expects in tmpCID.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' When no person matches, the user may open frmPersonAdd; ClearData runs
                        ' first so the form is empty when the dialog opens.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbNewLine & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim pCID As String = ""
                            pCID = txtCID.Text
                            ClearData()
                            tmpAdd = True 'เก็บเพิ่มใหม่
                            Dim fm As New frmPersonAdd
                            fm.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        ' Runs the same lookup as Enter in txtCID, but only when Enter was not pressed there.
        If tmpEnter = False Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim pCID As String = ""

                    pCID = txtCID.Text
                    ClearData()
                    tmpAdd = True 'เก็บเพิ่มใหม่
                    Dim fm As New frmPersonAdd
                    fm.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Name search runs only when the ID fields are empty and SearchForm is empty, so a
                ' loaded person is not replaced by a name lookup.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtName.Text = "" Then
                        ' vName carries the typed name into frmNameSearch and is emptied after the
                        ' dialog closes; pPID is read once the dialog returns.
                        vName = txtName.Text
                        Dim fm As New frmNameSearch
                        fm.ShowDialog()
                        vName = ""
                        If pPID <> "" Then 'pPID มาจากโปรแกรม frmNameSearch
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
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

    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Not txtLName.Text = "" Then
                        vLname = txtLName.Text
                        ' Both the first and last name are passed, so the search can match on both
                        ' parts.
                        vName = txtName.Text
                        Dim fm As New frmNameSearch
                        fm.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then 'pPID มาจากโปรแกรม frmNameSearch
                            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' pPID is emptied here so a later handler does not reuse this result; the
                        ' Exit Sub branches above return before this line.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SearchData()
        ' Clears the form first, so fields the row leaves null stay empty and do not keep the
        ' previous person's values.
        ClearData()
        '=================
        Dim pNAME As String = ""
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & EscapeSql(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            ' The PID is also kept in pPID and the HID in hHID, where the rest of the program can
            ' read them.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                ' CID, NAME and LNAME pass through ModEnCrypt.Decode before they are shown; after
                ' this line tmpCID holds the shown text.
                txtCID.Text = ModEnCrypt.Decode(CStr(ds.Tables(0).Rows(0).Item("CID"))).ToString()
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                pNAME = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                ' PRENAME is stored as a code, and SELECT_NAME_PRENAME turns it into the text put
                ' in front of the first name.
                pNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(pNAME)
            Else
                pNAME = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = pNAME & ModEnCrypt.Decode(CStr(ds.Tables(0).Rows(0).Item("NAME"))).ToString()
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(CStr(ds.Tables(0).Rows(0).Item("LNAME"))).ToString()
            Else
                txtLName.Text = ""
            End If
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
            ' When vImage is "0", the photo comes from files under PicPer: PID.png, PID.jpg,
            ' CID.png, then CID.jpg, falling back to man.png or woman.png by SEX. Otherwise
            ' ShowImage loads it from the database.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".jpg")
                Else
                    If ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
                    Else
                        PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                    End If
                End If
            Else
                ShowImage()
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                Dim pBIRTH As String = ""
                ' Adds 543 to the first four digits of BIRTH and keeps the month and day; for
                ' example "20100515" becomes "25530515", which is then parsed as yyyyMMdd in the
                ' current culture.
                pBIRTH = (CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                If ModEnCrypt.CheckDate(Date.ParseExact(pBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(pBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim dt As Date = Date.ParseExact(pBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim age As TimeSpan
                    Dim year As Integer = 0
                    Dim month As Integer = 0
                    Dim day As Integer = 0
                    Dim ageDetail As String = Nothing
                    If dt < Date.Now Then
                        age = Date.Now - dt
                        ' The elapsed TimeSpan is turned into a DateTime counted from 1 January of
                        ' year 1, so Year-1, Month-1 and Day-1 give the whole years, months and
                        ' days. For example, 400 days land on 5 February of year 2, which gives 1
                        ' year, 1 month and 4 days.
                        Dim span As DateTime = New DateTime(age.Ticks)
                        year = span.Year - 1
                        month = span.Month - 1
                        day = span.Day - 1
                        txtAGE.Text = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                        ' The age parts are also kept as strings in tmpAge, tmpAgeM and tmpAgeD.
                        tmpAge = year.ToString
                        tmpAgeM = month.ToString
                        tmpAgeD = day.ToString
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            ' The accident list is filled only after a person row was found, because ShowData
            ' filters on txtPID set above.
            ShowData()
        End If
    End Sub

    Private Sub ShowImage()
        ' Looks up the stored image by the CID now in txtCID, which SearchData has already
        ' replaced with the decoded text.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & EscapeSql(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                ' The IMG column is read as a byte array and decoded through a MemoryStream; if it
                ' cannot be read as an image, the exception is swallowed and the previous picture
                ' stays.
                Dim byteImage As Byte() = CType(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim ms As IO.MemoryStream = New IO.MemoryStream(byteImage)
                Dim img As Image = Image.FromStream(ms)
                PictureBox1.Image = img
                ms.Close()
            Catch ex As Exception
            End Try
        Else
            ' With no stored image, SEX "1" gets man.png and any other value gets woman.png.
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets only the text boxes; the picture, sex field, list and tmp fields keep their values.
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

    Private Function EscapeSql(ByVal value As String) As String
        ' Backslashes are doubled and single quotes become two quotes, so the value can sit inside
        ' a quoted SQL literal without ending it.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ShowData()
        ' Accident rows are joined to m_person on PID with a LEFT JOIN, so an accident row still
        ' lists when it has no person row. Only accident rows whose own STATUS_AF is not '8' are
        ' kept.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATETIME_SERV,DATETIME_AE,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_A,B.STATUS_AF AS STATUS_AF_B", "m_accident A LEFT JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & EscapeSql(txtPID.Text) & "' AND A.STATUS_AF <> '8' ORDER BY NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count is formatted with thousands separators, for example 1234 shows as "1,234".
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub ShowDataError()
        ' Each picker date is formatted as yyyyMMdd and 543 is taken off its year, for example
        ' "25670301" becomes "20240301". That number is then compared with the first eight
        ' characters of DATETIME_SERV, with both ends included. Rows are filtered by date only,
        ' with no STATUS_AF condition.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATETIME_SERV,DATETIME_AE,A.D_UPDATE,A.CODE_ID,A.STATUS_AF AS STATUS_AF_A,B.STATUS_AF AS STATUS_AF_B", "m_accident A LEFT JOIN m_person B ON(A.PID = B.PID)", "WHERE (SUBSTR(DATETIME_SERV,1,8) >= " & (CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND SUBSTR(DATETIME_SERV,1,8) <= " & (CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") ORDER BY NAME,LNAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ds As DataSet)
        Dim rss() As String = Nothing
        Dim dr As DataRow
        Dim x As ListViewItem
        Dim pName As String = ""
        Try
            ' ล้างข้อมูล ListView ก่อนแสดง  
            ListView1.Items.Clear()
            ' BeginUpdate stops the list from redrawing for every row until EndUpdate runs after
            ' the loop.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr.Item("ROWID")) Then
                    ' ROWID goes into the item's first column, and each later value is added as a
                    ' subitem in the column order set in Load.
                    x = ListView1.Items.Add(dr.Item("ROWID"))
                Else
                    x = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr.Item("PID")) Then
                    x.SubItems.Add(dr.Item("PID"))
                Else
                    x.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("HN")) Then
                    x.SubItems.Add(dr.Item("HN"))
                Else
                    x.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("CID")) Then
                    x.SubItems.Add(ModEnCrypt.Decode(CStr(dr.Item("CID"))))
                Else
                    x.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("PRENAME")) Then
                    ' pName is set only when PRENAME is not null; otherwise it keeps the value
                    ' from the previous row in the loop.
                    pName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(dr.Item("PRENAME")))
                End If
                x.SubItems.Add(pName & ModEnCrypt.Decode(CStr(dr.Item("NAME"))) & " " & ModEnCrypt.Decode(CStr(dr.Item("LNAME"))))
                If IsDBNull(dr.Item("BIRTH")) Then
                    x.SubItems.Add("")
                Else
                    Dim pBIRTH As String = ""
                    ' Birth date is converted and checked the same way as in SearchData, but here
                    ' only the age text goes into the row.
                    pBIRTH = (CDbl(dr.Item("BIRTH").ToString.Substring(0, 4)) + 543) & dr.Item("BIRTH").ToString.Substring(4, 4)
                    If ModEnCrypt.CheckDate(Date.ParseExact(pBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dt As Date = Date.ParseExact(pBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim age As TimeSpan
                        Dim year As Integer = 0
                        Dim month As Integer = 0
                        Dim day As Integer = 0
                        Dim ageDetail As String = Nothing
                        If dt < Date.Now Then
                            age = Date.Now - dt
                            Dim span As DateTime = New DateTime(age.Ticks)
                            year = span.Year - 1
                            month = span.Month - 1
                            day = span.Day - 1
                            ageDetail = year.ToString & " ปี " & month.ToString & " เดือน " & day.ToString & " วัน "
                        Else
                            ageDetail = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        x.SubItems.Add(ageDetail)
                    Else
                        x.SubItems.Add("")
                    End If
                End If
                If Not IsDBNull(dr.Item("DATETIME_SERV")) Then
                    ' Adds 543 to the year of DATETIME_SERV and keeps the next ten characters; for
                    ' example "20240301143000" becomes "25670301143000", parsed as yyyyMMddHHmmss
                    ' and shown as day, month name, year and time.
                    x.SubItems.Add(Date.ParseExact((CDbl(dr.Item("DATETIME_SERV").ToString.Substring(0, 4)) + 543) & dr.Item("DATETIME_SERV").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                Else
                    x.SubItems.Add("")
                End If
                ' Even rows get a MintCream background, and any row whose accident STATUS_AF is
                ' "0" is turned orange afterwards, whatever its position.
                If x.Index Mod 2 = 0 Then
                    x.BackColor = Color.MintCream
                End If
                If Not IsDBNull(dr.Item("STATUS_AF_A")) Then
                    If dr.Item("STATUS_AF_A") = "0" Then
                        x.BackColor = Color.Orange
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Marks the list as a date-range listing before it is filled, so later edits refresh it
        ' with ShowDataError.
        ShowDataDate = True
        ShowDataError()
        ' The person fields are cleared because the listed rows can belong to many people.
        ClearData()
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim fm As New frmPersonAdd
        fm.ShowDialog()
        ShowDataDate = False
    End Sub

    Private Sub cmdSearhFromHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim fm As New frmSearchPersonFromHome
        fm.ShowDialog()
        If pPID <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        ShowDataDate = False
    End Sub

    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ' ckFile is set before frmErrorList opens, and pPID is read once the dialog closes.
        ckFile = "ACCIDENT"
        Dim fm As New frmErrorList
        fm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSql(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then 'ถ้าเลขประชาชนซ้ำกัน
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        ShowDataDate = False
    End Sub

    Private Sub ListView1Action()
        ' When several rows are selected, the last one wins; pROWID gets the hidden ROWID from the
        ' first column.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvt As ListViewItem = ListView1.SelectedItems(i)
            pROWID = lvt.SubItems(0).Text
        Next i
        ' Edit is enabled only when a ROWID was found; it is never disabled again here.
        If pROWID <> "" Then cmdEdit.Enabled = True
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        ' frmAccident opens only when a row is selected; pROWID is emptied afterwards so the next
        ' edit needs a new selection.
        If pROWID <> "" Then
            Dim fm As New frmAccident
            fm.ShowDialog()
        End If
        pROWID = ""
        ' The list is reloaded by the mode held in ShowDataDate, so changes made in frmAccident
        ' show up in the current view.
        If ShowDataDate = False Then
            ShowData()
        Else
            ShowDataError()
        End If

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-click selects the row and opens the editor in one step, then refreshes the list
        ' the same way as cmdEdit.
        ListView1Action()
        If pROWID <> "" Then
            Dim fm As New frmAccident
            fm.ShowDialog()
        End If
        pROWID = ""
        If ShowDataDate = False Then
            ShowData()
        Else
            ShowDataError()
        End If
    End Sub
End Class
