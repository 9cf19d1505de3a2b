' Lists women's records from a DataSet in a ListView, loads one selected record into the edit
' controls, and checks those controls before saving. Row data comes from the Lc_Business query
' helpers and lands in ListView1. A click copies the row's ROWID and PID into the shared tmpROWID
' and tmpPID fields, which ShowDataField then uses to re-query m_women. The search and error-list
' dialogs hand their choice back through the shared pPID value, and CheckData reports through the
' shared chkData flag.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Globalization
Imports System.Math
Imports ThaiIDCard
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Partial Public Class frmWomen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one ListView row per row of the first table, with cells in a fixed order: ROWID, PID,
    ''' HN, CID, full name, birth date, age, FPTYPE label, NOFPCAUSE label, TOTALSON, NUMBERSON,
    ''' ABORTION, STILLBIRTH, then update time. A null value becomes "-" or an empty cell, so each
    ''' column keeps its position. Any exception stops the fill and is shown in an "Error002"
    ''' message box.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim itmX As ListViewItem
        Dim strPrename As String = ""
        Dim strDate As String = ""
        Dim dateString As String = ""

        Dim ServerDateString = Lc_Business.MySQL_Sysdate()
        Dim Today As Date = Date.ParseExact(ServerDateString, "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            ' BeginUpdate stops the list from redrawing until EndUpdate runs after the last row.
            For intRow As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                With ds.Tables(0).Rows(intRow)
                    If Not IsDBNull(.Item("ROWID")) Then
                        itmX = ListView1.Items.Add(.Item("ROWID"))
                    Else
                        itmX = ListView1.Items.Add("")
                    End If
                    If Not IsDBNull(.Item("PID")) Then
                        itmX.SubItems.Add(.Item("PID"))
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("HN")) Then
                        itmX.SubItems.Add(.Item("HN"))
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("CID")) Then
                        ' CID, NAME and LNAME are stored in a form that Decode turns back into
                        ' display text.
                        itmX.SubItems.Add(Decode(.Item("CID")))
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("PRENAME")) Then
                        strPrename = Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    ' The prename lookup result is placed directly in front of the decoded first
                    ' name, with a space before the last name.
                    itmX.SubItems.Add(strPrename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                    If IsDBNull(.Item("BIRTH")) Then
                        itmX.SubItems.Add("")
                    Else
                        ' BIRTH is read as yyyyMMdd, and 543 is added to its first four digits
                        ' before parsing with the current culture. For example, 19900515 becomes
                        ' 25330515. The result is only shown if CheckDate accepts it in dd/MM/yyyy
                        ' form; otherwise the birth-date and age cells are both left empty.
                        Dim dateForTest = (.Item("BIRTH").ToString().Substring(0, 4) + 543) & .Item("BIRTH").ToString().Substring(4, 4)
                        If (CheckDate(Date.ParseExact(dateForTest, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy"))) Then
                            Dim dtDefine As Date = Date.ParseExact(dateForTest, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim regtime As TimeSpan
                            Dim dt As Date

                            Dim year = 0
                            Dim month = 0
                            Dim day = 0

                            Dim DayShow As String = Nothing
                            ' Age is worked out only for birth dates in the past; a future date
                            ' shows the invalid-birth-date text instead.
                            If dtDefine < Date.Now Then
                                regtime = Date.Now - dtDefine
                                ' The elapsed ticks are turned into a Date counted from 1 January
                                ' 0001, so subtracting 1 from year, month and day gives whole
                                ' years, months and days. For example, a span of 1 year and 40
                                ' days becomes 2 February 0002, which gives 1 year, 1 month, 1
                                ' day.
                                dt = New Date(regtime.Ticks)

                                year = dt.Year - 1
                                month = dt.Month - 1
                                day = dt.Day - 1
                                DayShow = String.Concat(year.ToString(), " ปี ", month.ToString(), " เดือน ", day.ToString(), " วัน ")
                            Else
                                DayShow = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' The birth date is shown as day, short month name and year in the
                            ' current culture's calendar.
                            itmX.SubItems.Add(Date.ParseExact(dateForTest, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                            itmX.SubItems.Add(DayShow)
                        Else
                            itmX.SubItems.Add("")
                            itmX.SubItems.Add("")
                        End If
                    End If
                    ' FPTYPE codes "1" to "9" each map to a fixed Thai label, and an empty string
                    ' maps to "-".
                    If Not IsDBNull(.Item("FPTYPE")) Then
                        Select Case .Item("FPTYPE")
                            Case "1"
                                itmX.SubItems.Add("ยาเม็ด")
                            Case "2"
                                itmX.SubItems.Add("ยาฉีด")
                            Case "3"
                                itmX.SubItems.Add("ห่วงอนามัย")
                            Case "4"
                                itmX.SubItems.Add("ยาฝัง")
                            Case "5"
                                itmX.SubItems.Add("ถุงยาง")
                            Case "6"
                                itmX.SubItems.Add("หมันชาย")
                            Case "7"
                                itmX.SubItems.Add("หมันหญิง")
                            Case "8"
                                itmX.SubItems.Add("นับระยะ")
                            Case "9"
                                itmX.SubItems.Add("ไม่คุม")
                            Case ""
                                itmX.SubItems.Add("-")
                        End Select
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    ' NOFPCAUSE codes "1" to "3" map to Thai labels, and empty maps to "-".
                    If Not IsDBNull(.Item("NOFPCAUSE")) Then
                        Select Case .Item("NOFPCAUSE")
                            Case "1"
                                itmX.SubItems.Add("ต้องการบุตร")
                            Case "2"
                                itmX.SubItems.Add("หมันธรรมชาติ")
                            Case "3"
                                itmX.SubItems.Add("อื่นๆ")
                            Case ""
                                itmX.SubItems.Add("-")
                        End Select
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("TOTALSON")) Then
                        itmX.SubItems.Add(.Item("TOTALSON"))
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("NUMBERSON")) Then
                        itmX.SubItems.Add(.Item("NUMBERSON"))
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("ABORTION")) Then
                        itmX.SubItems.Add(.Item("ABORTION"))
                    Else
                        itmX.SubItems.Add("-")
                    End If
                    If Not IsDBNull(.Item("STILLBIRTH")) Then
                        itmX.SubItems.Add(.Item("STILLBIRTH"))
                    Else
                        itmX.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("D_UPDATE")) Then
                        Try
                            ' D_UPDATE is read as yyyyMMddHHmmss with 543 added to the year, the
                            ' same way as BIRTH. If it is too short or fails to parse, the cell is
                            ' left blank instead of aborting the whole list.
                            itmX.SubItems.Add(DateTime.ParseExact((.Item("D_UPDATE").ToString().Substring(0, 4) + 543) & .Item("D_UPDATE").ToString().Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                        Catch ex As Exception
                            itmX.SubItems.Add("")

                        End Try
                        itmX.SubItems.Add("")
                    Else
                        itmX.SubItems.Add("")
                    End If
                    ' Row colours are applied in order, so a later match overrides an earlier one:
                    ' alternate rows are striped first, then optSelect1 with a ROWID gives
                    ' green-yellow, TYPEAREA "4" gives pink, and STATUS_AF_X "0" gives orange.
                    If itmX.Index Mod 2 = 0 Then
                        itmX.BackColor = Color.MintCream
                    End If
                    If optSelect1.Checked Then
                        If Not IsDBNull(.Item("ROWID")) Then
                            itmX.BackColor = Color.GreenYellow
                        End If
                    End If
                    If Not IsDBNull(.Item("TYPEAREA")) Then
                        If .Item("TYPEAREA") = "4" Then
                            itmX.BackColor = Color.LightPink
                        End If
                    End If
                    If Not IsDBNull(.Item("STATUS_AF_X")) Then
                        If .Item("STATUS_AF_X") = "0" Then
                            itmX.BackColor = Color.Orange
                        End If
                    End If
                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub optSelect1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelect1.Click

    End Sub

    Private Sub optSelect2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelect2.Click

    End Sub

    Private Sub optSelect3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelect3.Click

    End Sub
    ''' <summary>
    ''' Copies the ROWID (column 0) and PID (column 1) of the selected items into the shared fields.
    ''' With several items selected, the last one wins.
    ''' </summary>
    Private Sub ListView1Action()
        Dim item As ListViewItem
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            item = ListView1.SelectedItems(i)
            tmpROWID = item.SubItems(0).Text
            tmpPID = item.SubItems(1).Text
        Next
    End Sub
    ''' <summary>
    ''' Re-reads the record for tmpROWID from m_women and fills the edit controls. When tmpROWID is
    ''' empty, only the buttons change: delete is disabled and save stays enabled.
    ''' </summary>
    Private Sub ShowDataField()
        Dim ds1 As DataSet
        Dim strTemp As String
        Dim FPtype As String
        Dim NoFPCause As String

        If tmpROWID <> "" Then

            ' The ROWID is escaped with MySqlHelper before it is inserted into the WHERE clause.
            ds1 = Lc_Business.SELECT_DATA("m_women", "WHERE ROWID = '" & MySqlHelper.EscapeString(tmpROWID) & "'")
            If ds1.Tables(0).Rows.Count > 0 Then
                ' tmpUpdate marks that a saved record was found, so a later save edits that row.
                tmpUpdate = True

                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("FPTYPE")) Then
                    txtFPTYPE.Text = ds1.Tables(0).Rows(0).Item("FPTYPE")
                    FPtype = txtFPTYPE.Text
                    ' The radio button matching the code is checked. A code outside "1" to "9"
                    ' leaves the radio buttons as they were, although the text box still shows the
                    ' code.
                    Select Case FPtype
                        Case "1"
                            optFPTYPE1.Checked = True
                        Case "2"
                            optFPTYPE2.Checked = True
                        Case "3"
                            optFPTYPE3.Checked = True
                        Case "4"
                            optFPTYPE4.Checked = True
                        Case "5"
                            optFPTYPE5.Checked = True
                        Case "6"
                            optFPTYPE6.Checked = True
                        Case "7"
                            optFPTYPE7.Checked = True
                        Case "8"
                            optFPTYPE8.Checked = True
                        Case "9"
                            optFPTYPE9.Checked = True
                    End Select
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("NOFPCAUSE")) Then
                    txtNOFPCAUSE.Text = ds1.Tables(0).Rows(0).Item("NOFPCAUSE")
                    NoFPCause = txtNOFPCAUSE.Text
                    Select Case NoFPCause
                        Case "1"
                            optNOFPCAUSE1.Checked = True
                        Case "2"
                            optNOFPCAUSE2.Checked = True
                        Case "3"
                            optNOFPCAUSE3.Checked = True
                    End Select
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("TOTALSON")) Then
                    txtTOTALSON.Text = ds1.Tables(0).Rows(0).Item("TOTALSON")
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("NUMBERSON")) Then
                    txtNUMBERSON.Text = ds1.Tables(0).Rows(0).Item("NUMBERSON")
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("ABORTION")) Then
                    txtABORTION.Text = ds1.Tables(0).Rows(0).Item("ABORTION")
                End If
                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("STILLBIRTH")) Then
                    txtSTILLBIRTH.Text = ds1.Tables(0).Rows(0).Item("STILLBIRTH")
                End If

                ' CODE_ID holds comma-separated validation error codes; it is shown in Label24 and
                ' turned into a tooltip by LoadValidateResult.
                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("CODE_ID")) Then
                    Label24.Text = ds1.Tables(0).Rows(0).Item("CODE_ID")
                    LoadValidateResult(Label24.Text)
                End If
                strTemp = ""
                If Not IsDBNull(ds1.Tables(0).Rows(0).Item("USER_REC")) Then
                    strTemp = Lc_Business.SELECT_NAME_USERID(ds1.Tables(0).Rows(0).Item("USER_REC"))
                End If

                ' D_UPDATE gets the same +543 year handling as in the list and is shown together
                ' with the name looked up from USER_REC.
                lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & Date.ParseExact((ds1.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(0, 4) + 543) & ds1.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & " โดย " & strTemp


            End If
            ' The delete button is enabled whenever tmpROWID is set, even if the query found no
            ' row.
            cmdDel.Enabled = True
            cmdSave.Enabled = True
        Else
            cmdDel.Enabled = False
            cmdSave.Enabled = True
        End If
    End Sub
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The search dialog is modal; it returns its chosen person through the shared pPID, which is
    ''' read only after it closes.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()

        Dim ds As DataSet
        If pPID <> "" Then
            ' Person rows with STATUS_AF "8" are left out, and the PID is escaped before it is
            ' placed in the query.
            ds = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
            ' Only an exact single match sets tmpCID and runs SearchData. More than one match is
            ' an error, and no match only gives a warning.
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds Label24's tooltip from a comma-separated code list, looking up each code's ERROR_DESC
    ''' in l_configcheck and joining the descriptions with commas in the same order as the codes.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim strDesc As String = ""
        Dim ds As DataSet
        tmpErrorDesc2 = ""
        Try
            ' An empty list exits inside the Try, so the tooltip line is skipped and Label24's
            ' existing tooltip stays as it was.
            If strVal = "" Then Exit Sub
            Dim words As String() = strVal.Split(New Char() {","c})

            For Each word As String In words
                ' Each code is escaped before being placed in the lookup query.
                ds = Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & MySqlHelper.EscapeString(word) & "'")
                If ds.Tables(0).Rows.Count > 0 Then
                    strDesc = ds.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                ' The first description is added without a leading comma. For codes "A,B" this
                ' gives "descA,descB".
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = strDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & strDesc
                End If
            Next
        Catch ex As Exception

        End Try
        ' Because exceptions are swallowed, the tooltip still gets whatever descriptions were
        ' collected before a failure.
        ToolTip1.SetToolTip(Label24, tmpErrorDesc2.ToString)
    End Sub
    ''' <summary>
    ''' Sets the shared ckFile to "WOMEN" so the error-list dialog knows which data set to show,
    ''' then waits for that dialog to close.
    ''' </summary>
    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ckFile = "WOMEN"
        Dim frm As New frmErrorList
        frm.ShowDialog()

        Dim frm2 As frmWomenAdd
        ' The error list returns its chosen person through pPID. If none was chosen, nothing more
        ' happens.
        If ModVariable.pPID = "" Then
        Else
            frm2 = New frmWomenAdd
            frm2.ShowDialog()
            ' pPID is cleared after the edit dialog closes so the choice is not reused by the next
            ' action.
            ModVariable.pPID = ""
        End If

    End Sub
    ''' <summary>
    ''' Sets the shared chkData flag to False and colours the failing text boxes pink when required
    ''' fields fail. Boxes that pass are set back to light yellow.
    ''' </summary>
    Private Sub CheckData()
        chkData = True

        ' Underscores are removed so that a masked box holding only its placeholder counts as
        ' empty. "0" is also rejected.
        If txtFPTYPE.Text.Replace("_", "") = "" Or txtFPTYPE.Text = "0" Then
            txtFPTYPE.BackColor = Color.LightPink
            chkData = False
        Else
            txtFPTYPE.BackColor = Color.FromArgb(255, 255, 128)
        End If
        ' When FPTYPE is "9", NOFPCAUSE must be "1", "2" or "3". For any other FPTYPE, NOFPCAUSE
        ' is neither checked nor recoloured.
        If txtFPTYPE.Text = "9" Then
            If Not txtNOFPCAUSE.Text = "1" And Not txtNOFPCAUSE.Text = "2" And Not txtNOFPCAUSE.Text = "3" Then
                txtNOFPCAUSE.BackColor = Color.LightPink
                chkData = False
            Else
                txtNOFPCAUSE.BackColor = Color.FromArgb(255, 255, 128)
            End If
        End If

    End Sub
End Class
