''' <summary>
''' Lets the user look up two person records by PID, shown side by side, and then move everything
''' recorded under the first PID onto the second. Pressing Enter in either PID box runs the matching
''' search routine, which reads the active m_person row and fills that side's text boxes. Each
''' search also keeps the title, names, sex, age and birth string in form-level fields. The first
''' side uses the plain-named fields and the second side the ones ending in 2. cmdUpdate_Click
''' relies on both PID boxes being filled, and then writes to the database.
''' </summary>
Public Class frmTransPID
    Dim tmpSex As String = "" ' เพศ
    Dim tmpAge As String = "" ' อายุ
    Dim tmpFName As String = "" 'ชื่อจริง
    Dim tmpLNmae As String = "" 'นามสกุล
    Dim tmpTitle As String = "" 'คำนำหน้า
    Dim tmpBDATE As String = "" ' วันเดือนปีเกิด
    Dim tmpDOB As String = "" ' วันเดือนปีเกิด
    Dim tmpSex2 As String = "" ' เพศ
    Dim tmpAge2 As String = "" ' อายุ
    Dim tmpFName2 As String = "" 'ชื่อจริง
    Dim tmpLNmae2 As String = "" 'นามสกุล
    Dim tmpTitle2 As String = "" 'คำนำหน้า
    Dim tmpBDATE2 As String = "" ' วันเดือนปีเกิด
    Dim tmpDOB2 As String = "" ' วันเดือนปีเกิด
    Private Sub frmTransPID_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Doubles every backslash and every single quote so the value can go inside a single-quoted
    ''' SQL literal; for example O'Neil becomes O''Neil. Every PID that is put into a query string
    ''' in this form passes through here.
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub txtPID_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID.KeyDown
        Try
            ' Key code 13 is Enter, so the lookup runs only when the user finishes typing; an
            ' empty box is ignored.
            If e.KeyCode = 13 Then
                If txtPID.Text <> "" Then
                    Dim imgDs As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    SearchData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Fills the first set of controls from the m_person row whose PID matches txtPID and whose
    ''' STATUS_AF is not '8'. Only the first returned row is read. If no row matches, every control
    ''' and field keeps whatever it showed before.
    ''' </summary>
    Private Sub SearchData()
        Dim dsPID As DataSet
        Dim Thead As String = ""
        Dim tmpAge As Integer = 0
        dsPID = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID.Text) & "' AND STATUS_AF <> '8' ")
        If dsPID.Tables(0).Rows.Count > 0 Then
            '-------------------
            If IsDBNull(dsPID.Tables(0).Rows(0)("HN")) = False Then
                txtHN.Text = dsPID.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("CID")) = False Then
                ' CID, NAME and LNAME are stored encoded and are shown only after
                ' ModEnCrypt.Decode.
                txtCID.Text = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("CID")).ToString
            Else
                txtCID.Text = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("PRENAME")) = False Then 'หาคำนำหน้าชื่อ
                Thead = dsPID.Tables(0).Rows(0)("PRENAME").ToString
                ' The stored PRENAME value is swapped for the text that SELECT_NAME_PRENAME
                ' returns, and that text is glued directly in front of the first name with no
                ' separator.
                Thead = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Thead)
                tmpTitle = Thead
            Else
                Thead = Nothing
                tmpTitle = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("NAME")) = False Then
                txtName.Text = Thead & ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("NAME")).ToString
                tmpFName = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
                tmpFName = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("LNAME")) = False Then
                txtLName.Text = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("LNAME")).ToString
                tmpLNmae = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
                tmpLNmae = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("SEX")) = False Then
                tmpSex = dsPID.Tables(0).Rows(0)("SEX").ToString
                ' Only the codes "1" and "2" set a word (male or female). Any other non-null code
                ' leaves txtSex showing its previous text.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("BIRTH")) = False And dsPID.Tables(0).Rows(0)("BIRTH") <> "" Then
                ' BIRTH is read as yyyyMMdd, and 543 is added to its four-digit year before the
                ' date is rebuilt. For example, "19900515" becomes "25330515", which is then
                ' parsed with the current culture's calendar.
                tmpDOB = CStr(CDbl(dsPID.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & dsPID.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim TestDate As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                ' The parsed date is checked as a dd/MM/yyyy string by ModEnCrypt.CheckDate. A
                ' failing check shows the invalid-date message and leaves txtBIRTH unchanged.
                If ModEnCrypt.CheckDate(TestDate.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim dob As DateTime = DateTime.ParseExact(tmpDOB, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim tmpAgeM As Integer = 0
                    Dim tmpAgeD As Integer = 0
                    Dim strL As String = Nothing
                    ' A birth date that is not before now is reported as invalid instead of
                    ' producing a negative age.
                    If dob < DateTime.Now Then
                        Dim Diff = DateTime.Now - dob
                        ' The elapsed time is turned into a DateTime counted from 1 January of
                        ' year 1, so one is subtracted from year, month and day. For example, 400
                        ' days gives 5 February of year 2, which is shown as 1 year 1 month 4
                        ' days. Months are therefore counted by the calendar of year 1 rather than
                        ' from the birth date.
                        Dim Age = New DateTime(Diff.Ticks)
                        tmpAge = Age.Year - 1
                        Me.tmpAge = tmpAge
                        tmpAgeM = Age.Month - 1
                        tmpAgeD = Age.Day - 1

                        txtAGE.Text = tmpAge.ToString & " ปี " & tmpAgeM.ToString & " เดือน " & tmpAgeD.ToString & " วัน "
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                ' An empty BIRTH clears only the birth box; txtAGE keeps its earlier text.
                txtBIRTH.Text = Nothing
            End If
        End If

    End Sub

    Private Sub txtPID2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPID2.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtPID2.Text <> "" Then
                    ' Same Enter handling as the first box, but it drives the second set of
                    ' controls.
                    Dim imgDs As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID2.Text) & "'  AND STATUS_AF <> '8' ")
                    SearchData2()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same work as SearchData, but reads txtPID2 and writes the controls and fields whose
    ''' names end in 2.
    ''' </summary>
    Private Sub SearchData2()
        Dim dsPID As DataSet
        Dim Thead As String = ""
        Dim tmpAge As Integer = 0
        dsPID = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlValue(txtPID2.Text) & "' AND STATUS_AF <> '8' ")
        If dsPID.Tables(0).Rows.Count > 0 Then
            '-------------------
            If IsDBNull(dsPID.Tables(0).Rows(0)("HN")) = False Then
                txtHN2.Text = dsPID.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN2.Text = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("CID")) = False Then
                txtCID2.Text = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("CID")).ToString
            Else
                txtCID2.Text = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("PRENAME")) = False Then 'หาคำนำหน้าชื่อ
                Thead = dsPID.Tables(0).Rows(0)("PRENAME").ToString
                Thead = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Thead)
                tmpTitle2 = Thead
            Else
                Thead = Nothing
                tmpTitle = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("NAME")) = False Then
                txtName2.Text = Thead & ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("NAME")).ToString
                tmpFName2 = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName2.Text = ""
                tmpFName2 = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("LNAME")) = False Then
                txtLName2.Text = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("LNAME")).ToString
                tmpLNmae2 = ModEnCrypt.Decode(dsPID.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName2.Text = ""
                tmpLNmae2 = ""
            End If
            If IsDBNull(dsPID.Tables(0).Rows(0)("SEX")) = False Then
                tmpSex2 = dsPID.Tables(0).Rows(0)("SEX").ToString
                If tmpSex2 = "1" Then
                    txtSex2.Text = "ชาย"
                ElseIf tmpSex2 = "2" Then
                    txtSex2.Text = "หญิง"
                End If
            Else
                txtSex2.Text = ""
            End If
            ' The same year shift, validation and age arithmetic as in SearchData, applied to the
            ' second record.
            If IsDBNull(dsPID.Tables(0).Rows(0)("BIRTH")) = False And dsPID.Tables(0).Rows(0)("BIRTH") <> "" Then
                tmpDOB2 = CStr(CDbl(dsPID.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & dsPID.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim TestDate As DateTime = DateTime.ParseExact(tmpDOB2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If ModEnCrypt.CheckDate(TestDate.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH2.Text = DateTime.ParseExact(tmpDOB2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")

                    Dim dob2 As DateTime = DateTime.ParseExact(tmpDOB2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    Dim tmpAgeM As Integer = 0
                    Dim tmpAgeD As Integer = 0
                    Dim strL As String = Nothing
                    If dob2 < DateTime.Now Then
                        Dim Diff2 = DateTime.Now - dob2
                        Dim Age2 = New DateTime(Diff2.Ticks)
                        tmpAge = Age2.Year - 1
                        ' Stores the computed years in the form-level String field for the second
                        ' record; the local Integer declared above hides nothing here because the
                        ' names differ.
                        tmpAge2 = tmpAge
                        tmpAgeM = Age2.Month - 1
                        tmpAgeD = Age2.Day - 1

                        txtAGE2.Text = tmpAge.ToString & " ปี " & tmpAgeM.ToString & " เดือน " & tmpAgeD.ToString & " วัน "
                    Else
                        txtAGE2.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE2.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH2.Text = Nothing
            End If


        End If

    End Sub

  
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        ' Both PIDs must be filled, because the merge reads the old PID from txtPID and the new
        ' PID from txtPID2.
        If txtPID.Text = "" Or txtPID2.Text = "" Then
            MessageBox.Show("กำหนด PID ที่ต้องการก่อน?", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If MessageBox.Show("คุณต้องการปรับมาใช้ PID = " & txtPID2.Text & " ใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Marks the old person row with STATUS_AF '8', which is the status both searches
            ' exclude, so a later lookup of the old PID finds nothing.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " STATUS_AF =  '8'", " PID = '" & SqlValue(txtPID.Text) & "'")

            ' The list of table names to rewrite comes from l_table43, excluding PERSON, since the
            ' person row itself was handled by the status change above.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " WHERE M_TABLE <> 'PERSON' ORDER BY m_TABLE")
            If ds.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    ' The table name has a WHERE clause appended before it goes to
                    ' SHOW_TABLE_COLUMN. Exactly one row back is taken to mean that this m_ table
                    ' has a PID column.
                    Dim dss As DataSet = ClsBusiness.Lc_Business.SHOW_TABLE_COLUMN("m_" & ds.Tables(0).Rows(i)("M_TABLE").ToString & " WHERE FIELD = 'PID' ")
                    Dim tbname = "m_" & ds.Tables(0).Rows(i)("M_TABLE")
                    If dss.Tables(0).Rows.Count = 1 Then
                        ' Every row in the table that still carries the old PID is switched to the
                        ' new PID.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(tbname, " PID =  '" & SqlValue(txtPID2.Text) & "'", " PID = '" & SqlValue(txtPID.Text) & "'")
                    End If
                Next
            End If

        End If
        ' These two lines sit outside the confirmation block, so they run whether the user
        ' answered Yes or No.
        Windows.Forms.Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
