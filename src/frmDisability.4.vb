' Fills a list view of registered disability records and a parallel report table from a query
' result, and validates the disability entry fields. DisplayData walks the first table of the
' DataSet once, adding one ListView item and one report row per record, then hands the finished
' table to dsRpt. CheckData sets the shared chkData flag and marks empty required boxes pink, and
' the key, leave and selection handlers call it after each change. Enter moves focus along
' txtDISABID, txtDISABTYPE, txtDISABCAUSE and txtDIAGCODE, while the type combo and the cause
' radio buttons are kept in step with their text boxes.
Imports System.Globalization
Imports ClsBusiness.Lc_Business
Imports System.Data.OleDb

Partial Public Class frmDisability
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-checks the disability type and detection date boxes, and leaves chkData False if either
    ''' is blank so that callers can read the flag after the call.
    ''' </summary>
    Private Sub CheckData()
        ' Starts as True, and each failed check below clears it, so one empty field is enough to
        ' make it False.
        chkData = True
        '---------- check disabtype
        If txtDISABTYPE.Text.Replace("_","").Replace("_", "") = "" Then
            txtDISABTYPE.BackColor = Color.LightPink
            chkData = False
        Else
            ' Only a code that passes ModEnCrypt.CheckDISABTYPE is pushed to the combo, so the
            ' selected list item matches the typed code.
            If ModEnCrypt.CheckDISABTYPE(txtDISABTYPE.Text) = False Then
            Else
                cboDISABTYPE.SelectedValue = txtDISABTYPE.Text
            End If
        End If

        '---------- check date_detect
        If txtDATE_DETECT.Text.Replace("_", "").Replace("/", "") = "" Then
            txtDATE_DETECT.BackColor = Color.LightPink
            chkData = False
        Else
            ' Puts back the normal yellow entry colour, clearing a pink mark left by an earlier
            ' empty check.
            txtDATE_DETECT.BackColor = Color.FromArgb(255, 255, 128)
        End If

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ROWID As DataColumn
        Dim PID As DataColumn
        Dim DATE_SERV As DataColumn
        Dim HOSPCODE As DataColumn
        Dim DATE_DETECT As DataColumn
        Dim DATE_DISAB As DataColumn
        Dim HN As DataColumn
        Dim CID As DataColumn
        Dim fullname As DataColumn
        Dim HOUSE As DataColumn
        Dim dBirthDay As DataColumn
        Dim Age2 As DataColumn
        Dim DISABTYPE As DataColumn
        Dim DISABCAUSE As DataColumn
        Dim DATE_UPDATE As DataColumn
        Dim CARE_GIVER As DataColumn
        Dim CODE_ID As DataColumn
        Dim term_area As DataColumn
        Dim HN2 As DataColumn
        Dim HOSPCODE2 As DataColumn
        Dim rowData As DataRow
        Dim itmX As ListViewItem

        Dim chkHN As String = ""

        Dim vAge As String = ""
        Dim vName As String = ""
        Dim vDateDisab As String = ""
        Dim vDateDetect As String = ""

        Dim vPrefix As String = ""

        Dim mDateNow As Date
        mDateNow = Date.ParseExact(MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)

        ' Twenty string columns FIELD1 to FIELD20 are created, but the variable names do not
        ' describe what each row stores, so go by the FIELD numbers used near the end of the loop.
        ' Only FIELD1 to FIELD11 get values.
        Dim dtReportSum As New DataTable
        dtReportSum.Clear()
        HN = New DataColumn("FIELD1", Type.GetType("System.String"))
        DATE_SERV = New DataColumn("FIELD2", Type.GetType("System.String"))
        HOSPCODE = New DataColumn("FIELD3", Type.GetType("System.String"))
        PID = New DataColumn("FIELD4", Type.GetType("System.String"))
        CID = New DataColumn("FIELD5", Type.GetType("System.String"))
        fullname = New DataColumn("FIELD6", Type.GetType("System.String"))
        dBirthDay = New DataColumn("FIELD7", Type.GetType("System.String"))
        Age2 = New DataColumn("FIELD8", Type.GetType("System.String"))
        HOUSE = New DataColumn("FIELD9", Type.GetType("System.String"))
        DISABTYPE = New DataColumn("FIELD10", Type.GetType("System.String"))
        DISABCAUSE = New DataColumn("FIELD11", Type.GetType("System.String"))
        CODE_ID = New DataColumn("FIELD12", Type.GetType("System.String"))
        term_area = New DataColumn("FIELD13", Type.GetType("System.String"))
        DATE_UPDATE = New DataColumn("FIELD14", Type.GetType("System.String"))
        CARE_GIVER = New DataColumn("FIELD15", Type.GetType("System.String"))
        DATE_DISAB = New DataColumn("FIELD16", Type.GetType("System.String"))
        DATE_DETECT = New DataColumn("FIELD17", Type.GetType("System.String"))
        ROWID = New DataColumn("FIELD18", Type.GetType("System.String"))
        HN2 = New DataColumn("FIELD19", Type.GetType("System.String"))
        HOSPCODE2 = New DataColumn("FIELD20", Type.GetType("System.String"))

        dtReportSum.Columns.Add(HN)
        dtReportSum.Columns.Add(DATE_SERV)
        dtReportSum.Columns.Add(HOSPCODE)
        dtReportSum.Columns.Add(PID)
        dtReportSum.Columns.Add(CID)
        dtReportSum.Columns.Add(fullname)
        dtReportSum.Columns.Add(dBirthDay)
        dtReportSum.Columns.Add(Age2)
        dtReportSum.Columns.Add(HOUSE)
        dtReportSum.Columns.Add(DISABTYPE)
        dtReportSum.Columns.Add(DISABCAUSE)
        dtReportSum.Columns.Add(CODE_ID)
        dtReportSum.Columns.Add(term_area)
        dtReportSum.Columns.Add(DATE_UPDATE)
        dtReportSum.Columns.Add(CARE_GIVER)
        dtReportSum.Columns.Add(DATE_DISAB)
        dtReportSum.Columns.Add(DATE_DETECT)
        dtReportSum.Columns.Add(ROWID)
        dtReportSum.Columns.Add(HN2)
        dtReportSum.Columns.Add(HOSPCODE2)

        Dim V_House As String = ""
        Dim V_EmployType As String = ""

        Try

            ' The list is cleared and then frozen with BeginUpdate, so it repaints once after all
            ' rows are added.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            ' For each record, every branch below adds the same number of subitems, whether the
            ' value is null, valid or failing. This keeps the cells under the right columns:
            ' ROWID, PID, HN, CID, name, birth date, age, house, type, cause, detect date,
            ' register date, update time, caregiver, code.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rowData = ds.Tables(0).Rows(i)
                DsRpt.Tables.Clear()
                Dim rowR As DataRow = dtReportSum.NewRow()
                '---------- ListView to Screen
                If IsDBNull(rowData.Item("ROWID")) = False Then
                    itmX = ListView1.Items.Add(rowData.Item("ROWID"))
                Else
                    itmX = ListView1.Items.Add("")
                End If
                If IsDBNull(rowData.Item("PID")) = False Then
                    itmX.SubItems.Add(rowData.Item("PID"))
                Else
                    itmX.SubItems.Add("-")
                End If
                If IsDBNull(rowData.Item("HN")) = False Then
                    itmX.SubItems.Add(rowData.Item("HN"))
                Else
                    itmX.SubItems.Add("-")
                End If
                If IsDBNull(rowData.Item("CID")) = False Then
                    Try
                        ' The CID is run through ModEnCrypt.Decode. If that throws, the cell gets
                        ' the fallback text and chkHN is emptied, so the report's card field is
                        ' blank.
                        itmX.SubItems.Add(ModEnCrypt.Decode(rowData.Item("CID")))
                        chkHN = ModEnCrypt.Decode(rowData.Item("CID"))
                    Catch ex As Exception
                        itmX.SubItems.Add("ข้อมูลผิดพลาด")
                        chkHN = ""
                    End Try
                Else
                    itmX.SubItems.Add("-")
                End If

                If IsDBNull(rowData.Item("PRENAME")) = False Then
                    vPrefix = SELECT_NAME_PRENAME(rowData.Item("PRENAME"))
                End If
                Try
                    ' NAME and LNAME are both decoded. If either fails, the whole name cell shows
                    ' the fallback text and vName is blank in the report.
                    itmX.SubItems.Add(vPrefix & ModEnCrypt.Decode(rowData.Item("NAME")) & " " & ModEnCrypt.Decode(rowData.Item("LNAME")))
                    vName = vPrefix & ModEnCrypt.Decode(rowData.Item("NAME")) & " " & ModEnCrypt.Decode(rowData.Item("LNAME"))
                Catch ex As Exception
                    itmX.SubItems.Add("ข้อมูลผิดพลาด")
                    vName = ""
                End Try
                Try
                    '---------- Format BirtDay yyyymmdd
                    If IsDBNull(rowData.Item("BIRTH")) = True Then
                        itmX.SubItems.Add("")
                        itmX.SubItems.Add("")
                    Else
                        ' Adds 543 to the first four digits and keeps MMdd, so "19900515" becomes
                        ' "25330515". A BIRTH value shorter than eight characters makes Substring
                        ' throw, and the catch below handles it.
                        Dim dateBirth As String = (CDbl(rowData.Item("BIRTH").ToString.Substring(0, 4)) + 543) & rowData.Item("BIRTH").ToString.Substring(4, 4)
                        Dim ddt1 As Date = Date.ParseExact(dateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        ' If CheckDate rejects the dd/MM/yyyy form, both the birth date and age
                        ' cells are left blank.
                        If CheckDate(ddt1.ToString("dd/MM/yyyy")) = True Then
                            Dim birt As DateTime = Date.ParseExact(dateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            Dim y As Integer = 0
                            Dim m As Integer = 0
                            Dim d As Integer = 0
                            Dim tmp As String = Nothing
                            If birt < Date.Now Then
                                ' A DateTime built from the span's ticks counts from 1 January of
                                ' year 1, so Year-1, Month-1 and Day-1 give the elapsed years,
                                ' months and days. For example, a 400-day span gives 0002-02-05,
                                ' which is 1 year, 1 month and 4 days.
                                Dim tSpan As System.TimeSpan = (Date.Now - birt)
                                Dim tmpDay As DateTime = New DateTime(tSpan.Ticks)
                                y = tmpDay.Year - 1
                                m = tmpDay.Month - 1
                                d = tmpDay.Day - 1
                                tmp = y.ToString & " ปี " & m.ToString & " เดือน " & d.ToString & " วัน "
                                ' The report keeps only the whole years, while the list cell shows
                                ' the full years, months and days text.
                                vAge = (tmpDay.Year - 1)
                            Else
                                tmp = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If

                            ' The birth date is parsed again here only to format it as "d MMM
                            ' yyyy" for display.
                            itmX.SubItems.Add(Date.ParseExact(dateBirth, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            itmX.SubItems.Add(tmp)
                        Else
                            itmX.SubItems.Add("")
                            itmX.SubItems.Add("")
                        End If
                    End If

                Catch ex As Exception
                    ' Any parse or Substring failure fills both the birth and age cells, which
                    ' keeps later columns aligned.
                    itmX.SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                    itmX.SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                End Try
                If IsDBNull(rowData.Item("HOUSE")) = False Then
                    ' CInt plus ToString("0") drops leading zeros, so a VILLAGE of "03" shows as
                    ' 3. The same text goes to V_House for the report.
                    itmX.SubItems.Add(rowData.Item("HOUSE") & " หมู่ " & CInt(rowData.Item("VILLAGE")).ToString("0"))
                    V_House = rowData.Item("HOUSE") & " หมู่ " & CInt(rowData.Item("VILLAGE")).ToString("0")
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                    V_House = ""
                End If
                If IsDBNull(rowData.Item("DISABTYPE")) = False Then
                    ' The type code is turned into a name by SELECT_NAME_DISABTYPE, and the name
                    ' is kept in V_EmployType for report FIELD9.
                    V_EmployType = SELECT_NAME_DISABTYPE(rowData.Item("DISABTYPE"))
                    itmX.SubItems.Add(V_EmployType)
                Else
                    itmX.SubItems.Add("")
                    V_EmployType = ""
                End If


                If IsDBNull(rowData.Item("DISABCAUSE")) = False Then
                    ' Only codes 1, 2 and 3 map to labels, the same set the txtDISABCAUSE handlers
                    ' accept. Any other value gives a blank cell.
                    Select Case rowData.Item("DISABCAUSE")
                        Case "1"
                            itmX.SubItems.Add("พิการแต่กำเนิด")
                        Case "2"
                            itmX.SubItems.Add("พิการจากการบาดเจ็บ")
                        Case "3"
                            itmX.SubItems.Add("พิการจากโรค")
                        Case Else
                            itmX.SubItems.Add("")
                    End Select

                Else
                    itmX.SubItems.Add("")
                End If

                Try
                    If IsDBNull(rowData.Item("DATE_DETECT")) = False Then
                        If rowData.Item("DATE_DETECT") <> "" Then
                            ' The raw value is first parsed as yyyyMMdd and checked with
                            ' CheckDate. The display copy is then re-parsed with the year plus
                            ' 543, so "20150304" becomes "25580304".
                            Dim ddt1 As Date = Date.ParseExact(rowData.Item("DATE_DETECT"), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            '=========Check date<<<<<<<<<<<<<<<<<<<<=========
                            If CheckDate(ddt1.ToString("dd/MM/yyyy")) = True Then
                                Dim ddt12 As Date = Date.ParseExact((CDbl(rowData.Item("DATE_DETECT").ToString.Substring(0, 4)) + 543) & rowData.Item("DATE_DETECT").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                                vDateDetect = ddt12.ToString("d MMM yyyy")
                                itmX.SubItems.Add(vDateDetect)
                            Else
                                itmX.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง") 'date_detect
                                vDateDetect = ""
                            End If
                        Else
                            itmX.SubItems.Add("")
                            vDateDetect = ""
                        End If
                    Else
                        itmX.SubItems.Add("")
                        vDateDetect = ""
                    End If

                Catch ex As Exception
                    itmX.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง") 'date_detect
                    vDateDetect = ""
                End Try

                Try
                    If IsDBNull(rowData.Item("DATE_DISAB")) = False Then
                        ' Follows the same pattern as DATE_DETECT, but the formatted result goes
                        ' to vDateDisab and report FIELD10.
                        If rowData.Item("DATE_DISAB") <> "" Then
                            Dim ddt1 As Date = Date.ParseExact(rowData.Item("DATE_DISAB"), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            '=========Check date<<<<<<<<<<<<<<<<<<<<=========
                            If CheckDate(ddt1.ToString("dd/MM/yyyy")) = True Then
                                Dim ddt12 As Date = Date.ParseExact((CDbl(rowData.Item("DATE_DISAB").ToString.Substring(0, 4)) + 543) & rowData.Item("DATE_DISAB").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                                vDateDisab = ddt12.ToString("d MMM yyyy")
                                itmX.SubItems.Add(vDateDisab)
                            Else
                                itmX.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")  'date_disab
                                vDateDisab = ""
                            End If
                        Else
                            itmX.SubItems.Add("")
                            vDateDisab = ""
                        End If
                    Else
                        itmX.SubItems.Add("")
                        vDateDisab = ""
                    End If

                Catch ex As Exception
                    itmX.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง") 'date_disab
                    vDateDisab = ""
                End Try

                If IsDBNull(rowData.Item("D_UPDATE")) = False Then
                    Try
                        ' Expects 14 characters in yyyyMMddHHmmss form. Substring(4, 10) keeps
                        ' MMddHHmmss after the year is shifted, and a shorter value throws, which
                        ' leaves the cell blank.
                        itmX.SubItems.Add(Date.ParseExact((CDbl(rowData.Item("D_UPDATE").ToString.Substring(0, 4)) + 543) & rowData.Item("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        itmX.SubItems.Add("")
                    End Try
                Else
                    itmX.SubItems.Add("")
                End If

                If IsDBNull(rowData.Item("CARE_GIVER")) = False Then
                    ' The caregiver column shows whatever SELECT_NAME_PID returns for the stored
                    ' CARE_GIVER value.
                    itmX.SubItems.Add(SELECT_NAME_PID(rowData.Item("CARE_GIVER")))
                Else
                    itmX.SubItems.Add("")
                End If
                If IsDBNull(rowData.Item("CODE_ID")) = False Then
                    itmX.SubItems.Add(rowData.Item("CODE_ID"))
                Else
                    itmX.SubItems.Add("")
                End If
                ' Colours are applied in order: stripe first, then TYPEAREA "4", then STATUS_AF_X
                ' "0". The last match wins, so a row meeting both conditions ends up orange.
                If itmX.Index Mod 2 = 0 Then
                    itmX.BackColor = Color.MintCream
                End If
                If IsDBNull(rowData.Item("TYPEAREA")) = False Then
                    If rowData.Item("TYPEAREA") = "4" Then
                        itmX.BackColor = Color.LightPink
                    End If
                End If
                If IsDBNull(rowData.Item("STATUS_AF_X")) = False Then
                    If rowData.Item("STATUS_AF_X") = "0" Then
                        itmX.BackColor = Color.Orange
                    End If
                End If
                'Add Row.Table Sum
                rowR("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                ' FIELD1, set just above, repeats the unit name from vHname and the period from
                ' Label4 and Label5 on every row. These lines fill the rest of FIELD2 to FIELD11
                ' from the values gathered while building the list item.
                rowR("FIELD2") = rowData.Item("HN")
                rowR("FIELD3") = "รายชื่อผู้พิการที่ลงทะเบียน"
                rowR("FIELD4") = vName   '------------ ชื่อ สกุล ------------
                rowR("FIELD5") = chkHN   '------------ เลขที่บัตร --------
                rowR("FIELD6") = rowData.Item("PID")
                rowR("FIELD7") = vAge
                rowR("FIELD8") = V_House
                rowR("FIELD9") = V_EmployType   '------------ ประเภทความพิการ  ----------
                rowR("FIELD10") = vDateDisab   ' --------- วันที่ขึ้นทะเบียนคนพิการ ---------
                rowR("FIELD11") = vDateDetect  ' ------------ วันที่เริ่มมีอาการพิการ  ------
                dtReportSum.Rows.Add(rowR)
            Next
            ListView1.EndUpdate()
            ' The report table is attached to dsRpt only after the loop, so the report sees all
            ' rows at once.
            dsRpt.Tables.Add(dtReportSum)
        Catch ex As Exception
            ' An error not caught by the field-level Try blocks, such as a null VILLAGE given to
            ' CInt, stops the remaining rows and shows this message.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the ID box moves focus to the type box, and any exception is ignored.
    ''' </summary>
    Private Sub txtDISABID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDISABID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDISABTYPE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On Enter, an invalid type shows a message and re-runs CheckData while focus stays in the
    ''' box. A valid type syncs the combo, moves on to the cause box, and then revalidates.
    ''' </summary>
    Private Sub txtDISABTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDISABTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If ModEnCrypt.CheckDISABTYPE(txtDISABTYPE.Text) = False Then
                    MessageBox.Show("บันทึกประเภทความพิการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CheckData()
                    Exit Sub
                Else
                    cboDISABTYPE.SelectedValue = txtDISABTYPE.Text
                    txtDISABCAUSE.Select()
                    CheckData()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the type box always re-runs CheckData, but the message only appears for an invalid
    ''' code. Focus is not forced back.
    ''' </summary>
    Private Sub txtDISABTYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDISABTYPE.Leave
        If ModEnCrypt.CheckDISABTYPE(txtDISABTYPE.Text) = False Then
            MessageBox.Show("บันทึกประเภทความพิการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckData()
        Else
            CheckData()
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen combo value into the text box so both show the same code, then revalidates
    ''' and moves on to the cause box.
    ''' </summary>
    Private Sub cboDISABTYPE_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDISABTYPE.SelectionChangeCommitted
        txtDISABTYPE.Text = cboDISABTYPE.SelectedValue
        CheckData()
        txtDISABCAUSE.Select()
    End Sub

    Private Sub txtDISABCAUSE_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDISABCAUSE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A blank cause skips validation and moves straight to the diagnosis code, so the
                ' cause is optional here.
                If txtDISABCAUSE.Text.Replace("_", "") <> "" Then
                    ' Only "1", "2" or "3" are accepted, and the matching radio button is checked
                    ' so the text and options agree.
                    Dim vResult() As String = {"1", "2", "3"}
                    If Array.IndexOf(vResult, txtDISABCAUSE.Text) = -1 Then
                        MessageBox.Show("บันทึกสาเหตุควาพิการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        CheckData()
                        Exit Sub
                    End If
                    Select Case txtDISABCAUSE.Text
                        Case "1"
                            optDISABCAUSE1.Checked = True
                        Case "2"
                            optDISABCAUSE2.Checked = True
                        Case "3"
                            optDISABCAUSE3.Checked = True
                    End Select
                    txtDIAGCODE.Select()
                Else
                    txtDIAGCODE.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same cause check as the Enter handler on leaving the box, but does not move focus.
    ''' </summary>
    Private Sub txtDISABCAUSE_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDISABCAUSE.Leave
        If txtDISABCAUSE.Text.Replace("_", "") <> "" Then
            Dim vResult() As String = {"1", "2", "3"}
            If Array.IndexOf(vResult, txtDISABCAUSE.Text) = -1 Then
                MessageBox.Show("บันทึกสาเหตุควาพิการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                CheckData()
                Exit Sub
            End If
            Select Case txtDISABCAUSE.Text
                Case "1"
                    optDISABCAUSE1.Checked = True
                Case "2"
                    optDISABCAUSE2.Checked = True
                Case "3"
                    optDISABCAUSE3.Checked = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes "1" back into the cause box so the text matches the clicked option, the reverse of
    ''' the Select Case in the cause handlers.
    ''' </summary>
    Private Sub optDISABCAUSE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDISABCAUSE1.Click
        txtDISABCAUSE.Text = "1"
        txtDIAGCODE.Select()
    End Sub

End Class
