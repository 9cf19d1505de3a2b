' Looks up one person by CID, fills the header fields with decoded identity data, sex and a
' computed age, and then lists that person's drug allergy rows and remark. SearchData clears the
' form, reads m_person, fills the fields, stores shared values (tmpCID, pPID, hHID, tmpSex,
' tmpAge, tmpAgeM, tmpAgeD) and calls ShowData, which fills the grid through DisplayData.
' cmdDataError_Click reopens a person through SearchData after the error list dialog leaves a PID
' in pPID. checkDrug checks the allergy entry fields, paints each one pink or yellow and sets
' chkDataDrug. The record date's Enter key runs its own date checks before calling checkDrug.
Imports System.Drawing.Image
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Partial Public Class frmDrugAllergy
    Inherits Form

    ''' <summary>
    ''' The form is cleared first, so a CID with no match (or only status 8 rows) leaves every field
    ''' blank and the print button disabled.
    ''' </summary>
    Private Sub SearchData()
        Call ClearData()
        Call ClearDataDrug()
        Dim cmd As String = ""
        Dim ds As DataSet
        ' Backslashes are doubled and single quotes doubled before tmpCID is placed inside the
        ' quoted WHERE literal. Rows with STATUS_AF 8 are excluded. Only the first returned row is
        ' used.
        ds = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & tmpCID.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0).Item("HID").ToString
            If IsDBNull(ds.Tables(0).Rows(0).Item("HN")) = False Then
                Me.txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                Me.txtHN.Text = ""
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("CID")) = False Then
                Me.txtCID.Text = Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
                ' tmpCID is replaced with the decoded CID, so later code sees the displayed form
                ' rather than the value used in the query.
                tmpCID = txtCID.Text
            Else
                Me.txtCID.Text = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) = False Then
                cmd = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The stored prename code is turned into its text, which is glued directly in
                ' front of the first name below. A null code leaves cmd as Nothing, so the name
                ' shows with no prefix.
                cmd = Lc_Business.SELECT_NAME_PRENAME(cmd)
            Else
                cmd = Nothing
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) = False Then
                Me.txtName.Text = cmd & Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                Me.txtName.Text = ""
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) = False Then
                Me.txtLName.Text = Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                Me.txtLName.Text = ""
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) = False Then
                tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString
                ' Only codes 1 and 2 set the text and choose which of the two picture boxes shows.
                ' Any other non-null code leaves the previous text and pictures as they were.
                If tmpSex = "1" Then
                    Me.txtSex.Text = "ชาย"
                    Me.PictureBox1.Visible = True
                    Me.PictureBox2.Visible = False
                ElseIf tmpSex = "2" Then
                    Me.txtSex.Text = "หญิง"
                    Me.PictureBox1.Visible = False
                    Me.PictureBox2.Visible = True
                End If
            Else
                Me.txtSex.Text = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) = False And ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                Dim Mybirth As String
                ' BIRTH is read as yyyyMMdd, and 543 is added to its first four digits before the
                ' rest is appended. For example, 19900115 gives 2533 & 0115 = 25330115. That
                ' string is then parsed with the current culture.
                Mybirth = (CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim cktxtDate2 As Date = Date.ParseExact(Mybirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(cktxtDate2.ToString("dd/MM/yyyy")) = True Then
                    Me.txtBIRTH.Text = Date.ParseExact(Mybirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim BirthDay As Date = Date.ParseExact(Mybirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim MsgAge As String = Nothing
                    Dim iY As Integer = 0
                    Dim iM As Integer = 0
                    Dim iD As Integer = 0

                    ' Subtracting gives a TimeSpan, and building a Date from its ticks counts from
                    ' 1 Jan 0001, so removing 1 from year, month and day gives elapsed units. For
                    ' example, 400 days becomes 5 Feb 0002, which reads as 1 year 1 month 4 days.
                    ' A birth date not before now shows a fixed message instead.
                    If BirthDay < Date.Now Then
                        Dim span As TimeSpan = Date.Now - BirthDay
                        Dim ageDate As New Date(span.Ticks)
                        iY = ageDate.Year - 1
                        iM = ageDate.Month - 1
                        iD = ageDate.Day - 1
                        Me.txtAGE.Text = iY.ToString & " ปี " & iM.ToString & " เดือน " & iD.ToString & " วัน "
                        ' The age parts are kept as strings in class-level fields for other code
                        ' in the form.
                        tmpAge = iY.ToString
                        tmpAgeM = iM.ToString
                        tmpAgeD = iD.ToString
                    Else
                        Me.txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                Else
                    Me.txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                Me.txtBIRTH.Text = Nothing
            End If
            ' The allergy list is loaded only when a person row was found, because ShowData
            ' queries by the PID just written to txtPID.
            Call ShowData()
        End If
    End Sub

    Private Sub ClearData()
        Me.txtPID.Text = ""
        Me.txtHN.Text = ""
        Me.txtCID.Text = ""
        Me.txtName.Text = ""
        Me.txtLName.Text = ""
        Me.txtBIRTH.Text = ""
        Me.txtAGE.Text = ""
        ' Printing stays disabled until ShowData finds at least one allergy row.
        Me.cmdPrintReport2.Enabled = False
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        ' Allergy rows are joined to m_person on PID so each row carries the person's name, birth
        ' and CID columns. Allergy rows with STATUS_AF 8 are left out.
        ds = Lc_Business.SELECT_TABLE("*", "m_drugallergy A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND  A.STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count is formatted with grouping, so 1234 rows shows as 1,234.
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            Label2.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Dim ds2 As DataSet
        ' The remark comes from the first matching row only and is not filtered by status.
        ds2 = Lc_Business.SELECT_TABLE("*", "n_drugallergy_remark", " WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'")
        If ds2.Tables(0).Rows.Count > 0 Then
            txtRx_Remark.Text = ds2.Tables(0).Rows(0).Item("RX_REMARK")
        Else
            txtRx_Remark.Text = ""
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim listArr As ListViewItem
        Dim arr As String() = Nothing
        Dim row As DataRow
        Dim cmd As String = ""
        Dim MyPrename As String = ""
        Dim MyPrefix As String = ""
        Dim MyTimeb As Date = Date.ParseExact(Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Try
            ListView1.Items.Clear()
            ' Redraw is suspended while items are added and resumes at EndUpdate after the loop.
            Me.ListView1.BeginUpdate()

            ' Each data row becomes one item keyed by ROWID. Sub-items are appended in a fixed
            ' order that must match the ListView columns: PID, HN, CID, name, birth, age, drug
            ' name, type, level, record date, hospital, update time.
            For Item As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(Item)
                If IsDBNull(Row("ROWID")) = False Then
                    listArr = ListView1.Items.Add(Row("ROWID"))
                Else
                    listArr = ListView1.Items.Add("")
                End If
                If IsDBNull(Row("PID")) = False Then
                    listArr.SubItems.Add(Row("PID"))
                Else
                    listArr.SubItems.Add("-")
                End If
                If IsDBNull(Row("HN")) = False Then
                    listArr.SubItems.Add(Row("HN"))
                Else
                    listArr.SubItems.Add("-")
                End If
                If IsDBNull(Row("CID")) = False Then
                    listArr.SubItems.Add(Decode(Row("CID")))
                Else
                    listArr.SubItems.Add("-")
                End If
                If IsDBNull(Row("PRENAME")) = False Then
                    ' The prename code is mapped to text through Lc_Business, the same way as in
                    ' SearchData.
                    MyPrename = Lc_Business.SELECT_NAME_PRENAME(Row("PRENAME"))
                End If
                listArr.SubItems.Add(MyPrename & Decode(Row("NAME")) & " " & Decode(Row("LNAME")))
                If IsDBNull(Row("BIRTH")) = True Then
                    listArr.SubItems.Add("")
                Else
                    Dim Mybirth As String
                    ' The same year shift as in SearchData is applied. When CheckDate rejects the
                    ' result, both the birth and age cells are left empty.
                    Mybirth = (CDbl(Row("BIRTH").ToString.Substring(0, 4)) + 543) & Row("BIRTH").ToString.Substring(4, 4)
                    Dim cktxtDate2 As Date = Date.ParseExact(Mybirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(cktxtDate2.ToString("dd/MM/yyyy")) = True Then
                        Dim BirthDay As Date = Date.ParseExact(Mybirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim iY As Integer = 0
                        Dim iM As Integer = 0
                        Dim iD As Integer = 0
                        Dim MyAge As String = Nothing
                        If BirthDay < Date.Now Then
                            Dim span As TimeSpan = Date.Now - BirthDay
                            Dim ageDate As New Date(span.Ticks)
                            ' Age is derived from a Date built on the span's ticks, as in
                            ' SearchData.
                            iY = ageDate.Year - 1
                            iM = ageDate.Month - 1
                            iD = ageDate.Day - 1
                            MyAge = iY.ToString & " ปี " & iM.ToString & " เดือน " & iD.ToString & " วัน "
                        Else
                            MyAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        listArr.SubItems.Add(Date.ParseExact(Mybirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        listArr.SubItems.Add(MyAge)
                    Else
                        listArr.SubItems.Add("")
                        listArr.SubItems.Add("")
                    End If
                End If
                If Row("DNAME") <> "" Then
                    listArr.SubItems.Add(Row("DNAME"))
                Else
                    listArr.SubItems.Add("")
                End If
                If Row("TYPEDX") <> "" Then
                    ' The type, level and hospital codes are shown as names looked up through
                    ' Lc_Business. Empty codes give empty cells.
                    listArr.SubItems.Add(Lc_Business.SELECT_NAME_TYPEDX(Row("TYPEDX")))
                Else
                    listArr.SubItems.Add("")
                End If
                If Row("ALEVEL") <> "" Then
                    listArr.SubItems.Add(Lc_Business.SELECT_NAME_ALEVEL(Row("ALEVEL")))
                Else
                    listArr.SubItems.Add("")
                End If

                If Row("DATERECORD") <> "" Then
                    Dim MyDateRecord As String
                    ' DATERECORD gets the same +543 year shift. A date rejected by CheckDate shows
                    ' a fixed Thai message in its cell rather than the raw value.
                    MyDateRecord = (CDbl(Row("DATERECORD").ToString.Substring(0, 4)) + 543) & Row("DATERECORD").ToString.Substring(4, 4)
                    Dim cktxtDate2 As Date = Date.ParseExact(MyDateRecord, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(cktxtDate2.ToString("dd/MM/yyyy")) = True Then
                        listArr.SubItems.Add(Date.ParseExact(MyDateRecord, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        listArr.SubItems.Add("วันที่ไม่ถูกต้อง")
                    End If
                Else
                    listArr.SubItems.Add("")
                End If

                If Row("INFORMHOSP") <> "" Then
                    listArr.SubItems.Add(Lc_Business.SELECT_NAME_HOSPITAL(Row("INFORMHOSP")))
                Else
                    listArr.SubItems.Add("")
                End If


                If IsDBNull(Row("D_UPDATE")) = False Then
                    Try
                        ' D_UPDATE is read as a four-digit year plus ten more characters
                        ' (MMddHHmmss), shifted by 543 and shown with the time. For example,
                        ' 20240115093000 becomes 25670115093000. A parse failure leaves the cell
                        ' empty instead of aborting the list.
                        listArr.SubItems.Add(Date.ParseExact((CDbl(Row("D_UPDATE").ToString.Substring(0, 4)) + 543) & Row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        listArr.SubItems.Add("")
                    End Try
                    listArr.SubItems.Add("")
                Else
                    listArr.SubItems.Add("")
                End If

                ' Even-numbered rows are tinted first. A STATUS_AF of 0 then overrides that tint
                ' with orange, so the order of these two checks decides which colour wins.
                If listArr.Index Mod 2 = 0 Then
                    listArr.BackColor = Color.MintCream
                End If
                If IsDBNull(Row("STATUS_AF")) = False Then
                    If Row("STATUS_AF") = "0" Then
                        listArr.BackColor = Color.Orange
                    End If
                End If

            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure while building rows stops the loop and is reported under the caption
            ' Error002. Rows already added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ' The shared ckFile value is set before the error list opens modally. After the dialog
        ' closes, a non-empty pPID is treated as the person to reopen.
        ckFile = "DRUGALLERGY"
        Dim frmEL As New frmErrorList
        frmEL.ShowDialog()
        If Not pPID = "" Then
            Me.txtPID.Text = pPID
            Try
                Dim ds As DataSet
                ' The PID is escaped the same way as the CID in SearchData, and status 8 rows are
                ' excluded.
                ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'  AND STATUS_AF <> '8' ")

                ' Only a unique match is reopened. Its CID is copied as stored, because SearchData
                ' compares the CID column against tmpCID directly.
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    ' Several matches or no match only produce a message, and the no-match case
                    ' also clears the header. Exceptions from the lookup are swallowed.
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Call ClearData()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub checkDrug()
        ' chkDataDrug starts true and any failing check sets it false. Failing fields turn pink,
        ' and fields that pass mostly turn pale yellow.
        chkDataDrug = True
        If txtDATERECORD.Text = Nothing Then
            txtDATERECORD.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            If CheckDate(txtDATERECORD.Text) = False Then
                txtDATERECORD.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtDATERECORD.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

        ' The field is masked, so stripping underscores tells whether anything was typed.
        If txtDRUGALLERGY.Text.Replace("_", "") = "" Then
            txtDRUGALLERGY.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            txtDRUGALLERGY.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtDNAME.Text = "" Then
            txtDNAME.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            txtDNAME.BackColor = SystemColors.Window
        End If

        If txtTYPEDX.Text = Nothing Then
            txtTYPEDX.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' Only codes 1 to 5 are accepted. A valid code also selects the matching combo entry
            ' by value.
            If txtTYPEDX.Text = "1" Or txtTYPEDX.Text = "2" Or txtTYPEDX.Text = "3" Or txtTYPEDX.Text = "4" Or txtTYPEDX.Text = "5" Then
                txtTYPEDX.BackColor = Color.FromArgb(255, 255, 128)
                cboTYPEDX.SelectedValue = txtTYPEDX.Text
            Else
                txtTYPEDX.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If

        If txtALEVEL.Text = Nothing Then
            txtALEVEL.BackColor = Color.LightPink
        Else
            ' Level codes 0 and 9, and a box holding only mask underscores, fail the check. Other
            ' values are pushed into cboALEVEL by value.
            If txtALEVEL.Text = "0" Or txtALEVEL.Text = "9" Or txtALEVEL.Text.Replace("_", "") = "" Then
                txtALEVEL.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtALEVEL.BackColor = Color.FromArgb(255, 255, 128)
                cboALEVEL.SelectedValue = txtALEVEL.Text
            End If
        End If

        If txtINFORMANT.Text = Nothing Then
            txtINFORMANT.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            If txtINFORMANT.Text = "1" Or txtINFORMANT.Text = "2" Or txtINFORMANT.Text = "3" Or txtINFORMANT.Text = "4" Then
                txtINFORMANT.BackColor = Color.FromArgb(255, 255, 128)
                ' The informant code 1 to 4 is used as the combo index, so code 2 selects the item
                ' at index 2.
                cboINFORMANT.SelectedIndex = txtINFORMANT.Text
            Else
                txtINFORMANT.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If

        If txtINFORMHOSP.Text = Nothing Then
            txtINFORMHOSP.BackColor = Color.LightPink
            chkDataDrug = False
        Else
            ' The hospital code must contain more than mask characters and pass CheckHOSP. On
            ' success its name is shown in lblINFORMHOSP.
            If txtINFORMHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtINFORMHOSP.Text) = True Then
                txtINFORMHOSP.BackColor = Color.FromArgb(255, 255, 128)
                lblINFORMHOSP.Text = Lc_Business.SELECT_NAME_HOSPITAL(txtINFORMHOSP.Text)
            Else
                txtINFORMHOSP.BackColor = Color.LightPink
                chkDataDrug = False
            End If
        End If


        ' The symptom is optional. A blank entry passes, and a typed one must pass CheckSYMPTOM
        ' before the combo is synced.
        If txtSYMPTOM.Text.Replace("_", "") <> "" Then
            If CheckSYMPTOM(txtSYMPTOM.Text.Replace("_", "")) = False Then
                txtSYMPTOM.BackColor = Color.LightPink
                chkDataDrug = False
            Else
                txtSYMPTOM.BackColor = Color.FromArgb(255, 255, 128)
                cboSYMPTOM.SelectedValue = txtSYMPTOM.Text
            End If
        Else
            txtSYMPTOM.BackColor = Color.FromArgb(255, 255, 128)
        End If
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListView1Action()
    End Sub

    Private Sub txtDATERECORD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATERECORD.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on an empty or mask-only date skips the date checks and goes straight to
            ' checkDrug.
            If txtDATERECORD.Text.Replace("/", "").Replace("_", "") <> "" Then
                If CheckDate(txtDATERECORD.Text) = False Then
                    MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDATERECORD.Clear()
                    txtDATERECORD.BackColor = Color.LightPink
                    txtDATERECORD.Select()
                    Exit Sub
                Else
                    Dim bDatetxtDate1 As Date
                    Dim bDatetxtDate2 As Date
                    ' The typed date is parsed with CDate and shifted back 543 years before the
                    ' future-date test. For example, 15/01/2567 becomes 2024-01-15, which is
                    ' passed as 20240115. A rejected date is cleared, painted pink and refocused,
                    ' and checkDrug is not run.
                    bDatetxtDate1 = CDate(Me.txtDATERECORD.Text)
                    bDatetxtDate2 = bDatetxtDate1.AddYears(-543)
                    If CheckDateToday(bDatetxtDate2.ToString("yyyyMMdd")) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATERECORD.Clear()
                        txtDATERECORD.BackColor = Color.LightPink
                        txtDATERECORD.Select()
                        Exit Sub
                    End If
                End If
            End If
            ' After the date passes, every field is rechecked and focus moves to the drug allergy
            ' code box.
            Call checkDrug()
            txtDRUGALLERGY.Select()
        End If
    End Sub
End Class
