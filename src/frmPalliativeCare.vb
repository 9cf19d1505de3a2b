' Records and lists palliative-care assessments for one person at a time. A person is found from
' the PID, HN, CID or name boxes, or from the home-search dialog. Each path looks for exactly one
' row in m_person, keeps its stored CID in tmpCID and calls SearchData, which fills the header and
' then calls ShowDataPID to reload that person's n_palliative history into ListView1 through
' DisplayData. A new assessment is built through a chain of combo boxes F1 to F5, each filtering
' the next from l_palliative, and the last one yields the score; cmdAdd saves the assessment and
' cmdDel soft-deletes the row picked in the list. Person identity passes to and from other dialogs
' through shared variables such as pPID, cvPID, vName and vLname.
Imports System.IO

Public Class frmPalliativeCare
    ''' <summary>
    ''' Holds the CID of the current person. On entry to SearchData it is the stored (encoded) value
    ''' from a lookup; inside SearchData it is replaced with the decoded text. Each caller reassigns
    ''' it just before calling SearchData.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpHID As String = ""
    Dim tmpPID As String = ""
    ''' <summary>
    ''' Set when Enter is pressed in the CID box so that the Leave handler, which runs afterwards,
    ''' skips its own lookup. Nothing in this form sets it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    Dim tmpAdd As Boolean = False
    ''' <summary>
    ''' Sex code of the loaded person ("1" or "2"). SearchData writes it and ShowImage reads it to
    ''' pick the default picture.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Together with tmpAgeM and tmpAgeD, keeps as text the years, months and days that SearchData
    ''' computes.
    ''' </summary>
    Dim tmpAge As String = ""

    Dim tmpAgeM As String = ""
    Dim tmpAgeD As String = ""
    Dim chkData As Boolean = False
    Dim tmpSEQ As String = ""
    Dim tmpDATESERV As String = ""
    ''' <summary>
    ''' ROWID of the history row last picked by ListView1Action. cmdDel_Click soft-deletes the row
    ''' with this id.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpErrorDesc2 As String = ""
    Dim tmpHocde As String = ""
    Dim tmpUpdate As Boolean = False
    ''' <summary>
    ''' icdTHAI and icdTHAI2 are set to opposite values ("1" and "0") on load, from vICD10TH.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"
    Dim tmpDiagCode As String = ""
    Dim tmpShowData As Boolean = False
    ''' <summary>
    ''' DisplayData replaces this on every call with one table holding a row for each listed
    ''' assessment.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet 'ใส่ข้อมูลให้ครบ ก่อนปริ้น
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    ''' <summary>
    ''' F12 resets the person header and the assessment inputs. It then puts the cursor back in the
    ''' search box that vPSEARCH selects: "1" PID, "2" HN, "3" CID, "4" name. Any other value leaves
    ''' focus where it is.
    ''' </summary>
    Private Sub frmPalliativeCare_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                ClearData()
                ClearDataDISABILITY()
                If vPSEARCH = "1" Then
                    txtPID.Select()
                ElseIf vPSEARCH = "2" Then
                    txtHN.Select()
                ElseIf vPSEARCH = "3" Then
                    txtCID.Select()
                ElseIf vPSEARCH = "4" Then
                    txtName.Select()
                End If

        End Select
    End Sub
    Private Sub frmPalliativeCare_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' When vICD10TH is "1", icdTHAI becomes "1" and icdTHAI2 "0"; any other value swaps them.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If
        ' The first column holds ROWID at width 0, so it stays hidden but ListView1Action can read
        ' it back from SubItems(0).
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ประเมิน", 100, HorizontalAlignment.Center)
            .Columns.Add("การเคลื่อนไหว", 120, HorizontalAlignment.Center)
            .Columns.Add("กิจกรรม/อาการของโรค", 150, HorizontalAlignment.Center)
            .Columns.Add("กิจวัตร", 120, HorizontalAlignment.Center)
            .Columns.Add("อาหาร", 120, HorizontalAlignment.Center)
            .Columns.Add("ความรู้สึกตัว", 120, HorizontalAlignment.Center)
            .Columns.Add("ระดับคะแนน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ประเมิน", 150, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Gives one entry per distinct F1 in l_palliative, shown as "code : description" and
        ' valued by the bare code.
        Dim dsF1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("F1,CONCAT(F1,' : ', F1_DESC) AS F_DESC", "l_palliative", " GROUP BY F1 ORDER BY F1")
        If dsF1.Tables(0).Rows.Count > 0 Then
            With cboF1
                .DataSource = dsF1.Tables(0)
                .DisplayMember = "F_DESC"
                .ValueMember = "F1"
                .SelectedIndex = 0
            End With
        End If
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If
        ' At start only F1 is usable. The F2 to F5 inputs open one at a time as each earlier combo
        ' is committed, and cmdDel waits until a row is picked in the list.
        txtF2.Enabled = False
        txtF3.Enabled = False
        txtF4.Enabled = False
        txtF5.Enabled = False
        cboF2.Enabled = False
        cboF3.Enabled = False
        cboF4.Enabled = False
        cboF5.Enabled = False
        cmdDel.Enabled = False
        ' When the shared sPROVIDER is still empty, the assessor defaults to vPROVIDER_ID; a value
        ' already in sPROVIDER is kept.
        If sPROVIDER = "" Then
            sPROVIDER = vPROVIDER_ID
            txtPROVIDER.Text = sPROVIDER
        End If
        ' Lists active providers (STATUS = '1') with their title looked up from l_prename. IFNULL
        ' keeps MySQL CONCAT from returning NULL when a provider has no matching title.
        Dim dsProv As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If dsProv.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = dsProv.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = sPROVIDER
            End With

        End If
    End Sub
    ''' <summary>
    ''' Looks up a person by PID on Enter. Exactly one match loads the person. Several matches show
    ''' an error; no match shows a warning and clears the header. An empty box just moves focus to
    ''' txtHN, so Enter walks the search boxes in the order PID, HN, CID, name.
    ''' </summary>
    Private Sub txtPID_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text <> "" Then
                    ' STATUS_AF '8' marks soft-deleted people, so these searches exclude them. The
                    ' typed text goes through SqlText before it is placed inside the quoted
                    ' literal.
                    Dim dsSearch As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If dsSearch.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                    Exit Sub
                End If
                txtHN.Select()
            Else
                Exit Sub
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the PID search, keyed on HN; an empty box moves focus to txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtHN.Text <> "" Then
                    Dim dsSearch As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & SqlText(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If dsSearch.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                    Exit Sub
                End If
                txtCID.Select()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up a person by CID on Enter. The mask characters "_" and spaces are stripped first,
    ''' and an entry that is nothing but mask moves focus to txtName. The remaining digits go
    ''' through ModEnCrypt.Encode because the query compares them against the CID column in its
    ''' stored, encoded form. When nothing matches, the user is offered frmPersonAdd to register the
    ''' person.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' Records that the lookup ran from Enter, so the Leave event that follows when
                ' focus moves does not search again.
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    Dim dsSearch As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
                    If dsSearch.Tables(0).Rows.Count = 1 Then
                        tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString
                        SearchData()
                    ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmpCIDAdd As String = ""
                            tmpCIDAdd = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            Dim f As New frmPersonAdd
                            f.ShowDialog()
                        Else
                            Exit Sub

                        End If
                    End If

                End If
            Else
                Exit Sub
            End If
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same CID lookup when focus leaves the box without Enter having been pressed. This
    ''' includes the offer to register a new person when nothing matches.
    ''' </summary>
    Private Sub txtCID_Leave(sender As System.Object, e As System.EventArgs) Handles txtCID.Leave
        If Not tmpEnter Then

            Dim dsSearch As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8' ")
            If dsSearch.Tables(0).Rows.Count = 1 Then
                tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim tmpCIDAdd As String = ""
                    tmpCIDAdd = txtCID.Text

                    ClearData()
                    tmpAdd = True
                    Dim f As New frmPersonAdd
                    f.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Name search on Enter. It runs only while txtPID, the CID box and SearchForm are all empty.
    ''' The typed name goes to frmNameSearch through the shared vName, the dialog's choice comes
    ''' back in pPID, and that PID is then looked up like a PID search.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim pNameSearch As New frmNameSearch
                        pNameSearch.ShowDialog()
                        vName = ""

                        If pPID <> "" Then
                            Dim dsSearch As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dsSearch.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If

                    End If
                End If
            Else
                Exit Sub
            End If

            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Surname variant of the name search. Both vLname and vName are filled, so frmNameSearch
    ''' receives first name and surname together. pPID is cleared afterwards on the single-match
    ''' path and when the dialog returned nothing; the multi-match and no-match paths exit before
    ''' that.
    ''' </summary>
    Private Sub txtLName_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim pNameSearch As New frmNameSearch
                        pNameSearch.ShowDialog()
                        vLname = ""
                        If pPID <> "" Then
                            Dim dsSearch As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
                            If dsSearch.Tables(0).Rows.Count = 1 Then
                                tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString
                                SearchData()
                            ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        pPID = ""
                    End If
                End If
            Else
                Exit Sub
            End If

            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Empties the person header boxes and also cvPID, the caregiver id that frmPersonHomeData
    ''' hands back. It leaves the picture, the history list and the assessment inputs untouched.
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
        cvPID = ""

    End Sub
    ''' <summary>
    ''' Loads into the header the person whose stored CID is in tmpCID: PID, HN, decoded CID, name
    ''' with title, surname, sex, birth date and age, then the photo, then the history list. Callers
    ''' must set tmpCID to the value as stored in m_person, because the query compares it unchanged.
    ''' ShowDataPID and the focus move run even when no row is found; the list is then reloaded for
    ''' the now empty PID.
    ''' </summary>
    Private Sub SearchData()
        ClearData()

        Dim ds_SEARCH As DataSet
        Dim tmpName As String = ""
        Dim thiscurrentyear As Integer
        Dim thiscurrentmonth As Integer
        Dim thiscurrentday As Integer

        Dim timeString As String = Nothing
        ds_SEARCH = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID & "' AND STATUS_AF <> '8' ")
        If ds_SEARCH.Tables(0).Rows.Count > 0 Then

            txtPID.Text = ds_SEARCH.Tables(0).Rows(0).Item("PID").ToString
            ' Also publishes the PID in the shared pPID and the household id in hHID for other
            ' forms.
            pPID = txtPID.Text
            hHID = ds_SEARCH.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(ds_SEARCH.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds_SEARCH.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds_SEARCH.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(ds_SEARCH.Tables(0).Rows(0).Item("CID")).ToString
                ' From here on, tmpCID holds the decoded CID rather than the stored value.
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If



            If Not IsDBNull(ds_SEARCH.Tables(0).Rows(0).Item("PRENAME")) Then
                tmpName = ds_SEARCH.Tables(0).Rows(0).Item("PRENAME").ToString
                ' Turns the stored PRENAME code into its title text, which is prefixed directly to
                ' the first name below.
                tmpName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpName)
            Else
                tmpName = Nothing
            End If
            If Not IsDBNull(ds_SEARCH.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = tmpName & ModEnCrypt.Decode(ds_SEARCH.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
            End If

            If Not IsDBNull(ds_SEARCH.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds_SEARCH.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            If Not IsDBNull(ds_SEARCH.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = ds_SEARCH.Tables(0).Rows(0).Item("SEX").ToString
                ' A code other than "1" or "2" leaves txtSex empty, as ClearData left it.
                If tmpSex = "1" Then 'เพศ
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If


            ' BIRTH is kept as yyyyMMdd text. Its year is raised by 543 before parsing with the
            ' current culture, the same offset used for service dates; for example, 19800312
            ' becomes 25230312. CheckDate then validates the result written back as dd/MM/yyyy,
            ' and only a valid date is shown and used for the age.
            If Not IsDBNull(ds_SEARCH.Tables(0).Rows(0).Item("BIRTH")) And ds_SEARCH.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                Dim tmpBIRTH = CDbl(ds_SEARCH.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds_SEARCH.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim tmpDate = Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                Dim checkvalue = ModEnCrypt.CheckDate(tmpDate.ToString("dd/MM/yyyy"))
                If checkvalue = True Then
                    txtBIRTH.Text = Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim thisBirthDate As Date = Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    thiscurrentyear = 0
                    thiscurrentmonth = 0
                    thiscurrentday = 0
                    timeString = Nothing

                    If thisBirthDate < Date.Now Then
                        ' The age is read off a DateTime built from the elapsed ticks. That
                        ' DateTime counts from 1 January of year 1, so one is taken from each
                        ' part. Example: 400 days elapsed gives 5 February of year 2, shown as 1
                        ' year 1 month 4 days.
                        Dim DateDiff As TimeSpan = Date.Now - thisBirthDate
                        Dim tsDateDiff As DateTime = New DateTime(DateDiff.Ticks)
                        thiscurrentyear = tsDateDiff.Year - 1
                        thiscurrentmonth = tsDateDiff.Month - 1
                        thiscurrentday = tsDateDiff.Day - 1
                        txtAGE.Text = thiscurrentyear.ToString & " ปี " & thiscurrentmonth.ToString & " เดือน " & thiscurrentday.ToString & " วัน "
                        tmpAge = thiscurrentyear.ToString
                        tmpAgeM = thiscurrentmonth.ToString
                        tmpAgeD = thiscurrentday.ToString

                    Else
                        ' A birth date that is not before now is reported as invalid.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else

                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If
            ' When vImage is "0", the photo comes from files under PicPer, tried in this order:
            ' PID.png, PID.jpg, CID.png, CID.jpg, then man.png or woman.png by SEX. Otherwise
            ' ShowImage reads it from the database.
            If vImage = "0" Then
                If File.Exists(PicPer & txtPID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf File.Exists(PicPer & txtPID.Text & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf File.Exists(PicPer & txtCID.Text & ".png") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & txtCID.Text & ".jpg")
                ElseIf ds_SEARCH.Tables(0).Rows(0).Item("SEX") = "1" Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "man.png")

                Else
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer & "woman.png")
                End If
            Else
                ' ShowImage relies on tmpSex, set above, for its fallback picture.
                ShowImage()
            End If

            ' A loaded person can receive a new assessment; delete stays off until a history row
            ' is picked.
            cmdAdd.Enabled = True
            cmdDel.Enabled = False

        End If
        ShowDataPID()
        txtDATE_SERV.Select()
    End Sub
    ''' <summary>
    ''' Loads the photo stored as a byte array in m_image_person for the CID shown in txtCID. If the
    ''' bytes cannot be turned into an image, the error is swallowed and the previous picture stays.
    ''' With no stored row, it falls back to man.png for sex "1" and woman.png for anything else.
    ''' </summary>
    Private Sub ShowImage()
        Dim tmpShowImage As System.Drawing.Image
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & txtCID.Text & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                ' convert store binary data to image object
                Dim imgByte As Byte() = DirectCast(ds.Tables(0).Rows(0).Item("IMG"), Byte())
                Dim ms As New IO.MemoryStream(imgByte)
                tmpShowImage = Image.FromStream(ms)
                ' show image
                PictureBox1.Image = tmpShowImage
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
    ''' Reloads ListView1 and the count label with the non-deleted n_palliative rows for the PID in
    ''' txtPID, newest DATE_SERV first. With no rows, the list is emptied and the count set to 0.
    ''' </summary>
    Private Sub ShowDataPID()
        Dim dsEPI As DataSet
        Dim tmpDATE_SERV As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        dsEPI = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_palliative ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'  ORDER BY DATE_SERV DESC ")
        If dsEPI.Tables(0).Rows.Count > 0 Then
            DisplayData(dsEPI)
            ' The "#,##0" format groups thousands; for example, 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & dsEPI.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the given rows. In the same pass it fills a new twenty-column string
    ''' table that replaces whatever dsRpt held. Each list row has the hidden ROWID, the date, the
    ''' text for codes F1 to F5, the score and the assessor name; a code outside the listed cases
    ''' shows as empty text.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim values() As String = Nothing

        Dim dtRpt As DataTable
        Dim dc1 As DataColumn
        Dim dc2 As DataColumn
        Dim dc3 As DataColumn
        Dim dc4 As DataColumn
        Dim dc5 As DataColumn
        Dim dc6 As DataColumn
        Dim dc7 As DataColumn
        Dim dc8 As DataColumn
        Dim dc9 As DataColumn
        Dim dc10 As DataColumn
        Dim dc11 As DataColumn
        Dim dc12 As DataColumn
        Dim dc13 As DataColumn
        Dim dc14 As DataColumn
        Dim dc15 As DataColumn
        Dim dc16 As DataColumn
        Dim dc17 As DataColumn
        Dim dc18 As DataColumn
        Dim dc19 As DataColumn
        Dim dc20 As DataColumn
        Dim dr As DataRow
        Dim drRpt As DataRow
        Dim tmpitem As String = ""

        Dim tmpDOCTOR = ""
        Dim tmpPROVIDER = ""

        Dim x As System.Windows.Forms.ListViewItem
        Dim currentDate As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        dtRpt = New DataTable

        dtRpt.Clear()
        dc1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        dc15 = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        dc16 = New DataColumn("FIELD16", System.Type.GetType("System.String"))
        dc17 = New DataColumn("FIELD17", System.Type.GetType("System.String"))
        dc18 = New DataColumn("FIELD18", System.Type.GetType("System.String"))
        dc19 = New DataColumn("FIELD19", System.Type.GetType("System.String"))
        dc20 = New DataColumn("FIELD20", System.Type.GetType("System.String"))
        dtRpt.Columns.Add(dc1)
        dtRpt.Columns.Add(dc2)
        dtRpt.Columns.Add(dc3)
        dtRpt.Columns.Add(dc4)
        dtRpt.Columns.Add(dc5)
        dtRpt.Columns.Add(dc6)
        dtRpt.Columns.Add(dc7)
        dtRpt.Columns.Add(dc8)
        dtRpt.Columns.Add(dc9)
        dtRpt.Columns.Add(dc10)
        dtRpt.Columns.Add(dc11)
        dtRpt.Columns.Add(dc12)
        dtRpt.Columns.Add(dc13)
        dtRpt.Columns.Add(dc14)
        dtRpt.Columns.Add(dc15)
        dtRpt.Columns.Add(dc16)
        dtRpt.Columns.Add(dc17)
        dtRpt.Columns.Add(dc18)
        dtRpt.Columns.Add(dc19)
        dtRpt.Columns.Add(dc20)

        Dim tmpFULLNAME As String = ""
        Dim tmpNAME_TREATMENT As String = ""
        Dim tmpHOUSE_CODE As String = ""
        Dim tmpRptCID As String = ""
        Dim tmpDISABIRITY_SICK As String = ""
        Dim tmpDATE_SERV As String = ""
        Dim tmpDISABIRITY_TYPE As String = ""
        Try
            ListView1.Items.Clear()
            ' BeginUpdate holds repainting until EndUpdate after the loop, so the list is drawn
            ' once rather than once per row.
            ListView1.BeginUpdate()
            For count = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(count)
                ' dsRpt is emptied on each pass and dtRpt is added only after the loop, so dsRpt
                ' ends up holding just this call's table.
                dsRpt.Tables.Clear()
                drRpt = dtRpt.NewRow()

                If Not IsDBNull(dr("ROWID")) Then
                    x = ListView1.Items.Add(dr("ROWID"))
                Else
                    x = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("DATE_SERV")) Then
                    If dr("DATE_SERV") <> "" Then
                        ' Stored dates are yyyyMMdd, and adding 543 to the year gives the display
                        ' form. For example, 20230115 is parsed from 25660115 and shown as d MMM
                        ' yyyy. A date that fails CheckDate shows a wrong-date message in the
                        ' column and leaves the report date empty.
                        Dim tmpdate = CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4)
                        Dim tmpconvert = Date.ParseExact(tmpdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim tmpcheck = ModEnCrypt.CheckDate(tmpconvert.ToString("dd/MM/yyyy"))
                        If tmpcheck Then
                            Dim tmpDATE2 = CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4)
                            Dim tmpSTDATE = Date.ParseExact(tmpDATE2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            tmpDATE_SERV = tmpSTDATE.ToString("d MMM yyyy")
                            x.SubItems.Add(tmpDATE_SERV)
                        Else
                            x.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                            tmpDATE_SERV = ""
                        End If

                    Else
                        x.SubItems.Add("")
                        tmpDATE_SERV = ""
                    End If
                Else
                    x.SubItems.Add("")
                    tmpDATE_SERV = ""
                End If
                If Not IsDBNull(dr("F1")) Then
                    ' The texts for F1 to F5 are fixed in this method, not read from l_palliative,
                    ' so a new code needs a new Case here.
                    Select Case dr("F1")
                        Case "1"
                            x.SubItems.Add("ปกติ")
                        Case "2"
                            x.SubItems.Add("ลดลง")
                        Case "3"
                            x.SubItems.Add("นั่งหรือนอนเป็นส่วนใหญ่")
                        Case "4"
                            x.SubItems.Add("นอนอยู่บนเตียงเป็นส่วนใหญ่")
                        Case "5"
                            x.SubItems.Add("นอนอยู่บนเตียงตลอดเวลา")
                        Case Else
                            x.SubItems.Add("")
                    End Select

                Else
                    x.SubItems.Add("")
                End If
                If Not IsDBNull(dr("F2")) Then
                    Select Case dr("F2")
                        Case "1"
                            x.SubItems.Add("ปกติ/ไม่มีอาการของโรค")
                        Case "2"
                            x.SubItems.Add("ปกติ/มีอาการของโรคบางอาการ")
                        Case "3"
                            x.SubItems.Add("ต้องออกแรงอย่างมาก/มีอาการของโรคบางอาการ")
                        Case "4"
                            x.SubItems.Add("ไม่สามารถทำงานได้/มีอาการของโรคอย่างมาก")
                        Case "5"
                            x.SubItems.Add("ไม่สามารถทำงานอดิเรกหรืองานบ้านได้/มีอาการของโรคอย่างมาก")
                        Case "6"
                            x.SubItems.Add("ไม่สามารถทำงานได้เลย/มีอาการลุกลามของโรค")
                        Case "7"
                            x.SubItems.Add("ทำกิจกรรมได้น้อยมาก/มีอาการลุกลามของโรค")
                        Case "8"
                            x.SubItems.Add("ไม่สามารถทำกิจกรรมไดๆ/มีอาการลุกลามของโรค")
                        Case Else
                            x.SubItems.Add("")
                    End Select
                Else
                    x.SubItems.Add("")
                End If
                If Not IsDBNull(dr("F3")) Then
                    Select Case dr("F3")
                        Case "1"
                            x.SubItems.Add("ทำได้เอง")
                        Case "2"
                            x.SubItems.Add("ต้องช่วยเหลือเป็นบางครั้งบางเรื่อง")
                        Case "3"
                            x.SubItems.Add("ต้องช่วยเหลือมากขึ้น")
                        Case "4"
                            x.SubItems.Add("ต้องช่วยเหลือเป็นส่วนใหญ่")
                        Case "5"
                            x.SubItems.Add("ต้องช่วยเหลือเทั้งหมด")
                        Case Else
                            x.SubItems.Add("")
                    End Select
                Else
                    x.SubItems.Add("")
                End If
                If Not IsDBNull(dr("F4")) Then
                    Select Case dr("F4")
                        Case "1"
                            x.SubItems.Add("ปกติ")
                        Case "2"
                            x.SubItems.Add("ปกติ หรือ ลดลง")
                        Case "3"
                            x.SubItems.Add("จิบน้ำได้เล็กน้อย")
                        Case "4"
                            x.SubItems.Add("รับประทานอาหารทางปากไม่ได้")
                        Case Else
                            x.SubItems.Add("")
                    End Select
                Else
                    x.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F5")) Then
                    Select Case dr("F5")
                        Case "1"
                            x.SubItems.Add("รู้สึกตัวดี ")
                        Case "2"
                            x.SubItems.Add("รู้สึกตัวดี หรือ สับสน")
                        Case "3"
                            x.SubItems.Add("รู้สึกตัวดี หรือ ง่วงซึม +/- สับสน")
                        Case "4"
                            x.SubItems.Add("ง่วงซึมหรือไม่รู้สึกตัว +/- สับสน")
                        Case Else
                            x.SubItems.Add("")
                    End Select
                Else
                    x.SubItems.Add("")
                End If
                ' SCORE is added as it comes from the row; the colour test below checks for DBNull
                ' first.
                x.SubItems.Add(dr("SCORE"))
                If Not IsDBNull(dr("PROVIDER")) Then
                    x.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    x.SubItems.Add("ไม่บันทึก")
                End If
                ' The row colour follows the score bands also used for the score label: 0 is
                ' white, above 70 green-yellow, 31 to 70 yellow, and 1 to 30 light pink. A
                ' negative score keeps the default colour. Example: 50 is yellow.
                If Not IsDBNull(dr("SCORE")) Then
                    If CInt(dr("SCORE")) = 0 Then
                        x.BackColor = Color.White
                    ElseIf CInt(dr("SCORE")) > 70 Then
                        x.BackColor = Color.GreenYellow
                    ElseIf CInt(dr("SCORE")) > 30 Then
                        x.BackColor = Color.Yellow
                    ElseIf CInt(dr("SCORE")) > 0 Then
                        x.BackColor = Color.LightPink
                    End If
                End If
                ' FIELD1 combines the unit name, with the short form "รพ.สต." replaced by its full
                ' form, and the period shown in Label4 and Label5.
                drRpt("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                drRpt("FIELD3") = "รายชื่อผู้พิการที่ลงทะเบียน"
                drRpt("FIELD4") = tmpFULLNAME
                drRpt("FIELD5") = tmpRptCID
                drRpt("FIELD6") = dr("PID")
                drRpt("FIELD7") = tmpNAME_TREATMENT
                drRpt("FIELD8") = tmpHOUSE_CODE
                drRpt("FIELD9") = tmpDISABIRITY_SICK
                drRpt("FIELD10") = tmpDISABIRITY_TYPE
                drRpt("FIELD11") = tmpDATE_SERV
                dtRpt.Rows.Add(drRpt)
            Next
            ListView1.EndUpdate()
            ' After the loop, the table of report rows becomes the only table in dsRpt.
            dsRpt.Tables.Add(dtRpt)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Copies the chosen F1 code to txtF1. Code "6" ends the assessment at once with score 0 and
    ''' its own label; that is enough for cmdAdd, which only checks that lblScore is not empty. Any
    ''' other code loads the F2 choices and clears the score, so saving waits for a new final
    ''' choice. In both cases F3 to F5 are cleared and disabled, so no earlier choice survives a
    ''' change higher up.
    ''' </summary>
    Private Sub cboF1_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboF1.SelectionChangeCommitted
        txtF1.Text = cboF1.SelectedValue
        If txtF1.Text = "6" Then
            lblScore.Text = "0"
            lblScoreName.Text = "เสียชีวิต"
            txtF2.Enabled = False
            cboF2.Enabled = False
        Else
            ' F1+0 makes MySQL compare F1 as a number. The F2 list holds the distinct F2 values of
            ' rows whose F1 is at least the chosen one, excluding code 6. Example: choosing F1 2
            ' offers every F2 found on rows with F1 of 2 or higher, apart from 6.
            Dim dsF2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("F2,CONCAT(F2,' : ' ,F2_DESC) AS F_DESC", "l_palliative", " WHERE F1+0 >= '" & cboF1.SelectedValue & "' AND F1 <> '6' GROUP BY F2 ORDER BY F2")
            If dsF2.Tables(0).Rows.Count > 0 Then
                txtF2.Enabled = True
                cboF2.Enabled = True
                With cboF2
                    .DataSource = dsF2.Tables(0)
                    .DisplayMember = "F_DESC"
                    .ValueMember = "F2"
                    .SelectedIndex = 0
                End With

            End If
            lblScore.Text = ""
            lblScoreName.Text = ""
        End If
        txtF2.Text = ""
        txtF3.Text = ""
        txtF4.Text = ""
        txtF5.Text = ""

        txtF3.Enabled = False
        txtF4.Enabled = False
        txtF5.Enabled = False
        cboF3.Enabled = False
        cboF4.Enabled = False
        cboF5.Enabled = False
    End Sub
    ''' <summary>
    ''' Records F2 and loads the F3 choices from rows that meet both chosen levels. It then clears
    ''' the score and everything from F3 down, and keeps F4 and F5 disabled until their turn. Each
    ''' deeper step adds one more "at least" condition, so the choices narrow as the chain proceeds.
    ''' </summary>
    Private Sub cboF2_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboF2.SelectionChangeCommitted
        txtF2.Text = cboF2.SelectedValue


        Dim dsF3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("F3,CONCAT(F3,' : ' ,F3_DESC) AS F_DESC", "l_palliative", " WHERE F1+0 >= '" & cboF1.SelectedValue & "' AND F2+0 >= '" & cboF2.SelectedValue & "'  GROUP BY F3 ORDER BY F3")
        If dsF3.Tables(0).Rows.Count > 0 Then
            txtF3.Enabled = True
            cboF3.Enabled = True
            With cboF3
                .DataSource = dsF3.Tables(0)
                .DisplayMember = "F_DESC"
                .ValueMember = "F3"
                .SelectedIndex = 0
            End With

        End If
        lblScore.Text = ""
        lblScoreName.Text = ""
        txtF3.Text = ""
        txtF4.Text = ""
        txtF5.Text = ""

        txtF4.Enabled = False
        txtF5.Enabled = False
        cboF4.Enabled = False
        cboF5.Enabled = False
    End Sub
    ''' <summary>
    ''' Same pattern one level down: the F4 choices come from rows that meet all three chosen
    ''' levels, and F5 is reset.
    ''' </summary>
    Private Sub cboF3_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboF3.SelectionChangeCommitted
        txtF3.Text = cboF3.SelectedValue


        Dim dsF4 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("F4,CONCAT(F4,' : ' ,F4_DESC) AS F_DESC", "l_palliative", " WHERE F1+0 >= '" & cboF1.SelectedValue & "' AND F2+0 >= '" & cboF2.SelectedValue & "'  AND F3+0 >= '" & cboF3.SelectedValue & "' GROUP BY F4 ORDER BY F4")
        If dsF4.Tables(0).Rows.Count > 0 Then
            txtF4.Enabled = True
            cboF4.Enabled = True
            With cboF4
                .DataSource = dsF4.Tables(0)
                .DisplayMember = "F_DESC"
                .ValueMember = "F4"
                .SelectedIndex = 0
            End With

        End If
        lblScore.Text = ""
        lblScoreName.Text = ""
        txtF4.Text = ""
        txtF5.Text = ""
        txtF5.Enabled = False
        cboF5.Enabled = False
    End Sub
    ''' <summary>
    ''' Fills the last combo with the SCORE of each distinct F5 row that meets all four levels,
    ''' shown by its F5 description. The combo's value is therefore the score itself, not an F5
    ''' code.
    ''' </summary>
    Private Sub cboF4_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboF4.SelectionChangeCommitted
        txtF4.Text = cboF4.SelectedValue


        Dim dsF5 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SCORE,F5_DESC AS F_DESC", "l_palliative", " WHERE F1+0 >= '" & cboF1.SelectedValue & "' AND F2+0 >= '" & cboF2.SelectedValue & "'  AND F3+0 >= '" & cboF3.SelectedValue & "' AND F4+0 >= '" & cboF4.SelectedValue & "' GROUP BY F5 ORDER BY F5")
        If dsF5.Tables(0).Rows.Count > 0 Then
            txtF5.Enabled = True
            cboF5.Enabled = True
            With cboF5
                .DataSource = dsF5.Tables(0)
                .DisplayMember = "F_DESC"
                .ValueMember = "SCORE"
                .SelectedIndex = 0
            End With

        End If
        lblScore.Text = ""
        lblScoreName.Text = ""
        txtF5.Text = ""
    End Sub
    ''' <summary>
    ''' Puts the chosen score in lblScore and labels it by band: above 70, 31 to 70, or 30 and
    ''' below. Because the combo carries no F5 code, the code is derived back from the score.
    ''' Example: 80 gives the first label and F5 "1", 50 gives the second label and F5 "2", and 10
    ''' gives the third label and F5 "4". A score below 10 leaves txtF5 unchanged.
    ''' </summary>
    Private Sub cboF5_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboF5.SelectionChangeCommitted
        lblScore.Text = cboF5.SelectedValue
        If CInt(lblScore.Text) > 70 Then
            lblScoreName.Text = "ผู้ป่วยที่มีอาการคงที่"
        ElseIf CInt(lblScore.Text) > 30 Then
            lblScoreName.Text = "ผู้ป่วยที่มีอาการไม่คงที่"
        Else
            lblScoreName.Text = "ผู้ป่วยระยะสุดท้าย"
        End If
        If CInt(lblScore.Text) = 10 Then
            txtF5.Text = "4"
        ElseIf CInt(lblScore.Text) > 60 Then
            txtF5.Text = "1"
        ElseIf CInt(lblScore.Text) > 40 Then
            txtF5.Text = "2"
        ElseIf CInt(lblScore.Text) > 10 Then
            txtF5.Text = "3"
        End If
    End Sub
    ''' <summary>
    ''' Opens frmPersonAdd for the person on screen, passed through pPID.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As System.Object, e As System.EventArgs) Handles cmdDetail.Click
        pPID = txtPID.Text
        Dim f As New frmPersonAdd
        f.ShowDialog()
    End Sub
    ''' <summary>
    ''' frmSearchPersonFromHome returns its choice in pPID. An empty pPID means nothing was chosen,
    ''' and no lookup runs.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim f As New frmSearchPersonFromHome
        f.ShowDialog()
        If pPID <> "" Then
            Dim dsSearch As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ")
            If dsSearch.Tables(0).Rows.Count = 1 Then
                tmpCID = dsSearch.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf dsSearch.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        tmpShowData = False
    End Sub
    ''' <summary>
    ''' On Enter, a non-empty date that fails CheckDate is cleared, coloured pink and refocused. A
    ''' valid or empty date is left alone, and Enter does not move focus.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Removing "/" and "_" tells an untouched mask apart from a real entry.
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                        txtDATE_SERV.Select()
                        Exit Sub
                    Else

                    End If
                Else

                End If
            Else
                Exit Sub
            End If
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The hidden DateTimePicker3 writes its value into txtDATE_SERV as dd/MM/yyyy on every change,
    ''' on Enter and when it loses focus. Enter and loss of focus also hide it again.
    ''' </summary>
    Private Sub DateTimePicker3_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
                DateTimePicker3.Visible = False
            Else
                Exit Sub
            End If
            Exit Sub
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns focus to txtDATE_SERV once the picker closes.
    ''' </summary>
    Private Sub DateTimePicker3_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker3.LostFocus
        txtDATE_SERV.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        DateTimePicker3.Visible = False
        txtDATE_SERV.Select()
    End Sub
    Private Sub cmdDATE_DETECT_Click(sender As System.Object, e As System.EventArgs) Handles cmdDATE_DETECT.Click
        DateTimePicker3.Visible = True
    End Sub
    Private Sub DateTimePicker3_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_SERV.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub
    ''' <summary>
    ''' Runs the same validation as Enter when focus leaves the date box. The pink colour set on
    ''' failure is not reset here.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As System.Object, e As System.EventArgs) Handles txtDATE_SERV.Leave

        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not ModEnCrypt.CheckDate(txtDATE_SERV.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
                txtDATE_SERV.Select()
            Else

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Saves a new assessment after checking, in this order, that a date, a finished score and an
    ''' assessor are present; the first missing one is reported. A second record for the same PID
    ''' and DATE_SERV among non-deleted rows is refused. The status flags are then rewritten in a
    ''' fixed order: all live rows of the person are set to '0', the new row is inserted as '1',
    ''' then rows whose DATE_SERV equals the newest live date are set to '1'.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Dim tmpPDate As String = ""
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("กำหนดวันที่ประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf lblScore.Text = "" Then
            MessageBox.Show("ประเมินให้เสร็จสิ้นก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผู้ประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else

            tmpPDate = ""
            Dim tmpDate As Date
            If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") <> "" Then
                ' Converts the date text with the current culture's implicit String-to-Date
                ' conversion and lowers the year by 543 for storage, the reverse of the display
                ' conversion. Example: 15/01/2566 formats as 25660115 and is stored as 20230115.
                tmpDate = txtDATE_SERV.Text
                tmpPDate = tmpDate.ToString("yyyyMMdd")
                tmpPDate = CDbl(tmpPDate.ToString.Substring(0, 4)) - 543 & tmpPDate.ToString.Substring(4, 4)
            End If
            Dim Field1 As String = txtF1.Text
            Dim Field2 As String = txtF2.Text
            Dim Field3 As String = txtF3.Text
            Dim Field4 As String = txtF4.Text
            Dim Field5 As String = txtF5.Text
            Dim SCORE As String = lblScore.Text
            ' MySQL_Sysdate text is read as yyyyMMddHHmmss. Its year is lowered by 543 and the
            ' other ten digits are kept, giving a 14-digit D_UPDATE stamp.
            Dim tmpDATE2 As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            Dim dsCheck As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "n_palliative", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & tmpPDate & "' AND STATUS_AF <> '8'")
            If dsCheck.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                ' Resetting all live rows to '0' before the insert stops earlier assessments from
                ' staying marked '1'.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_palliative", " STATUS_AF = '0' ", "PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' ")
                ' The new row carries STATUS_AF '1' and, as CARE_GIVER, the id in txtCareGiver
                ' that cmdProcSearch set.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_palliative (HOSPCODE,PID,DATE_SERV,F1,F2,F3,F4,F5,SCORE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,CARE_GIVER)", "'" & vHcode & "','" & SqlText(txtPID.Text) & "','" & tmpPDate & "','" & SqlText(Field1) & "','" & SqlText(Field2) & "','" & SqlText(Field3) & "','" & SqlText(Field4) & "','" & SqlText(Field5) & "','" & SqlText(SCORE) & "','" & SqlText(txtPROVIDER.Text) & "','" & tmpDATE2 & "','" & vUSERID & "','1','" & SqlText(txtCareGiver.Text) & "'")

                ' The join on the newest DATE_SERV, with deleted rows excluded, sets STATUS_AF '1'
                ' on the latest assessment, whether or not it is the one just added.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_palliative A JOIN (SELECT MAX(DATE_SERV) AS DATE_SERV FROM n_palliative WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' GROUP BY PID) B ON(A.DATE_SERV = B.DATE_SERV) ", " STATUS_AF = '1' ", "PID = '" & SqlText(txtPID.Text) & "'")
                cmdDel.Enabled = False
                cmdAdd.Enabled = True
                ' Clears the entry fields and reloads the list, so the new row appears in date
                ' order.
                ClearDataDISABILITY()
                ShowDataPID()


            End If

        End If
    End Sub
    ''' <summary>
    ''' Resets the assessment entry by emptying the date and the F1 to F5 text and disabling F2 to
    ''' F5. cboF1 stays enabled so a new chain can start.
    ''' </summary>
    Private Sub ClearDataDISABILITY()
        txtDATE_SERV.Text = ""
        txtF1.Text = ""
        txtF2.Text = ""
        txtF3.Text = ""
        txtF4.Text = ""
        txtF5.Text = ""


        txtF2.Enabled = False
        txtF3.Enabled = False
        txtF4.Enabled = False
        txtF5.Enabled = False

        cboF2.Enabled = False
        cboF3.Enabled = False
        cboF4.Enabled = False
        cboF5.Enabled = False

    End Sub
    ''' <summary>
    ''' Reads the hidden ROWID of the selected row, taking the last one when several are selected.
    ''' It shows that row's date and score in the entry area, with the score label chosen by the
    ''' same bands as cboF5; F1 to F5 are not restored. Switching the buttons puts the form in
    ''' delete mode, and adding stays off until SearchData or cmdDel_Click turns it back on.
    ''' </summary>
    Private Sub ListView1Action()
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = lvi.SubItems(0).Text
            tmpPID = lvi.SubItems(1).Text
        Next
        ClearDataDISABILITY()
        If Not tmpROWID = "" Then
            Dim dsDIS As New DataSet
            dsDIS = ClsBusiness.Lc_Business.SELECT_DATA("n_palliative", "WHERE ROWID = '" & tmpROWID & "'")
            If Not IsDBNull(dsDIS.Tables(0).Rows(0).Item("DATE_SERV")) Then
                If dsDIS.Tables(0).Rows(0).Item("DATE_SERV") <> "" Then
                    ' Applies the same +543 display conversion as the list, written as dd/MM/yyyy
                    ' for the date box; for example, 20230115 becomes 15/01/2566.
                    txtDATE_SERV.Text = Date.ParseExact(CDbl(dsDIS.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543 & dsDIS.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If

            End If
            lblScore.Text = dsDIS.Tables(0).Rows(0).Item("SCORE")
            If CInt(lblScore.Text) > 70 Then
                lblScoreName.Text = "ผู้ป่วยที่มีอาการคงที่"
            ElseIf CInt(lblScore.Text) > 30 Then
                lblScoreName.Text = "ผู้ป่วยที่มีอาการไม่คงที่"
            Else
                lblScoreName.Text = "ผู้ป่วยระยะสุดท้าย"
            End If


        End If
        cmdAdd.Enabled = False
        cmdDel.Enabled = True
    End Sub
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
    ''' <summary>
    ''' After confirmation, soft-deletes the row picked in the list: it sets STATUS_AF '8' with the
    ''' update time and user instead of removing the row. The same two status updates as in cmdAdd
    ''' follow, so the newest remaining assessment is marked '1'; when no live rows remain, the join
    ''' matches nothing. The form then returns to add mode and reloads the list.
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' Builds the same 14-digit stamp that cmdAdd writes to D_UPDATE.
        Dim tmpDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_palliative", " STATUS_AF = '8', D_UPDATE = '" & tmpDATE & "',USER_REC = '" & vUSERID & "' ", "ROWID = '" & tmpROWID & "'")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_palliative", " STATUS_AF = '0' ", " STATUS_AF <> '8' AND PID = '" & SqlText(txtPID.Text) & "'")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_palliative A JOIN (SELECT MAX(DATE_SERV) AS DATE_SERV FROM n_palliative WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' GROUP BY PID) B ON(A.DATE_SERV = B.DATE_SERV) ", " STATUS_AF = '1' ", "PID = '" & SqlText(txtPID.Text) & "'")
        ClearDataDISABILITY()
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ShowDataPID()
    End Sub
    ''' <summary>
    ''' Keeps the assessor code in txtPROVIDER in step with the combo.
    ''' </summary>
    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
    ''' <summary>
    ''' On Enter, a provider code that CheckPROVIDER accepts selects the matching combo entry and
    ''' moves focus to cmdAdd when that button is enabled. A rejected code is reported and selected
    ''' for retyping.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    Dim checkpcode = ModEnCrypt.CheckPROVIDER(Me.txtPROVIDER.Text)
                    If checkpcode = True Then

                        Me.cboPROVIDER.SelectedValue = Me.txtPROVIDER.Text
                        If cmdAdd.Enabled Then

                            cmdAdd.Focus()
                        ElseIf cmdAdd.Enabled Then
                            cmdAdd.Focus()
                        End If
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

            Else
                Exit Sub
            End If
            Exit Sub
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same check when focus leaves the box, so a code typed without Enter still updates
    ''' the combo.
    ''' </summary>
    Private Sub txtPROVIDER_Leave(sender As System.Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        Dim chk = ModEnCrypt.CheckPROVIDER(txtPROVIDER.Text)
        If chk Then
            cboPROVIDER.SelectedValue = txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' frmPersonHomeData receives the current person in pPID and returns the chosen caregiver in
    ''' cvPID. The caregiver id and name are shown, or both are cleared when none came back. cmdAdd
    ''' stores the id in txtCareGiver as CARE_GIVER.
    ''' </summary>
    Private Sub cmdProcSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcSearch.Click
        pPID = txtPID.Text
        Dim pp As New frmPersonHomeData
        pp.ShowDialog()
        If Not cvPID = "" Then
            txtCareGiver.Text = cvPID
            lblCareGiver.Text = ClsBusiness.Lc_Business.SELECT_NAME_PID(cvPID)
        Else
            txtCareGiver.Text = ""
            lblCareGiver.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Escapes text with MySqlHelper.EscapeString for use inside the single-quoted literals built
    ''' above, so a quote typed in a box stays part of the value instead of ending the literal.
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function
End Class
