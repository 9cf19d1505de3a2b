' Maintains a person's nutrition visits in the m_nutrition table, building SQL fragments with
' values escaped by SqlText and passing them to the ClsBusiness and ClsBusinessEntity helpers.
' Clicking a row in ListView1 loads that record and stores its ROWID and date in the tmp fields,
' and SaveData later reads those fields to choose between insert and update. DeleteData marks a
' row with STATUS_AF '8', and the duplicate checks skip rows with that status. Dates move between
' the form text and the stored text by lowering or raising the four-digit year by 543. Dialog
' handlers exchange values through shared variables such as pPID and vTmpHcode, then reload the
' person.
Imports System.Math
Imports System.Data
Imports MySql.Data.MySqlClient
Partial Public Class frmNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ROWID of the record last picked in ListView1; the update in SaveData and the soft delete in
    ''' DeleteData both target this row.
    ''' </summary>
    Dim tmpROWID As String
    ''' <summary>
    ''' False makes SaveData insert a new row; True makes it update the row in tmpROWID.
    ''' </summary>
    Dim tmpUpdate As Boolean
    ''' <summary>
    ''' DATE_SERV of the loaded record as stored (year already lowered), so SaveData can tell
    ''' whether the user changed the date.
    ''' </summary>
    Dim tmpDATE_SERV As String
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult for the lblErrorCode tooltip.
    ''' </summary>
    Dim tmpErrorDesc2 As String

    ''' <summary>
    ''' Returns "" for Nothing or DBNull, otherwise the value's text escaped by MySqlHelper so it
    ''' can sit inside single quotes in the built SQL.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySqlHelper.EscapeString(value.ToString())
    End Function

    ''' <summary>
    ''' Checks that a provider and a person are set, converts the visit date, rejects duplicates,
    ''' then inserts or updates depending on tmpUpdate, and finally clears and reloads the form.
    ''' </summary>
    Private Sub SaveData()
        Dim sql As String
        Dim Rs As DataSet
        If txtPROVIDER.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPROVIDER.Select()
            Exit Sub
        End If
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดผู้รับบริการก่อน!!! (การเปิดหน้าจออื่นระหว่างบันทึกอาจทำให้เกิดความผิดพลาดได้!!!)", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim strDATE_SERV As String

        ' CDate reads the box under the current culture, and the yyyyMMdd text is then rebuilt
        ' with its year lowered by 543: a year part of 2600 becomes 2057, and the month and day
        ' characters are kept.
        strDATE_SERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        strDATE_SERV = CStr(CDbl(strDATE_SERV.ToString.Substring(0, 4)) - 543) & strDATE_SERV.ToString.Substring(4, 4)

        'ตรวจสอบว่าใช่ค่าเดิมหรือปล่าว ถ้าเป็นค่าเดิม ไม่ต้องไปค้นหา
        If strDATE_SERV <> tmpDATE_SERV Then
            'Value ไม่ตรงกัน
            Rs = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_nutrition", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND DATE_SERV = '" & SqlText(strDATE_SERV) & "' AND STATUS_AF <> '8'")
            ' A live row (STATUS_AF not '8') for the same PID and date blocks the save. The query
            ' runs only when the date differs from tmpDATE_SERV, so saving a loaded record with
            ' its date unchanged does not find itself.
            If Rs.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If


        Dim sWEIGHT, sHEIGHT, sHEADCIRCUM, sCHILDDEVELOP, sFOOD, sBOTTLE, sPROVIDER, sPPPLACE, sD_UPDATE As String
        sWEIGHT = txtWEIGHT.Text
        sHEIGHT = txtHEIGHT.Text
        ' The remaining boxes have their underscores stripped, since those characters are treated
        ' as blanks before saving; weight and height are taken as typed.
        sHEADCIRCUM = txtHEADCIRCUM.Text.Replace("_", "")
        sCHILDDEVELOP = txtCHILDDEVELOP.Text.Replace("_", "")
        sFOOD = txtFOOD.Text.Replace("_", "")
        sBOTTLE = txtBOTTLE.Text.Replace("_", "")
        sPROVIDER = txtPROVIDER.Text.Replace("_", "")
        sPPPLACE = txtPPPLACE.Text.Replace("_", "")

        ' The same year shift is applied to the server time: the first four characters lose 543
        ' and the next ten characters follow unchanged. MySQL_Sysdate is called once for each
        ' part.
        sD_UPDATE = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        ' Insert branch. It refuses a record whose place code equals vHcode, repeats a duplicate
        ' lookup, and writes a new row.
        If tmpUpdate = False Then
            '=========เพิ่มข้อมูล 
            If txtPPPLACE.Text = vHcode Then
                MessageBox.Show("ไม่สามารถบันทึกได้หากให้บริการเองต้องไปบันทึกหน้าบริการเท่านั้น!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Rs = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID ", "m_nutrition", " WHERE PID = '" & SqlText(pPID) & "' AND DATE_SERV = '" & SqlText(sDATE_SERV) & "'")
            If Rs.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try
                ' Values must stay in the same order as the column list on the next call. SEQ is
                ' written as an empty string and STATUS_AF as '2'.
                sql = "'" & SqlText(vHcode) & "','" & SqlText(txtPID.Text) & "','" & "" & "','" & SqlText(strDATE_SERV) & "','" & SqlText(sPPPLACE) & "','" & SqlText(sWEIGHT) & "','" & SqlText(sHEIGHT) & "','" & SqlText(sHEADCIRCUM) & "','" & SqlText(sCHILDDEVELOP) & "','" & _
                    SqlText(sFOOD) & "','" & SqlText(sBOTTLE) & "','" & SqlText(sPROVIDER) & "','" & SqlText(sD_UPDATE) & "','" & SqlText(vUSERID) & "','2'"
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_nutrition (HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", sql)
            Catch ex As Exception
            End Try
            ' Runs even when the insert raised an exception, because the empty Catch swallows the
            ' error, so the form moves to update mode either way.
            tmpUpdate = True
        Else
            Try
                ' Update branch: rewrites every editable column, stamps D_UPDATE and sets
                ' STATUS_AF back to '2'.
                sql = "DATE_SERV = '" & SqlText(strDATE_SERV) & "', WEIGHT = '" & SqlText(sWEIGHT) & "',HEIGHT = '" & SqlText(sHEIGHT) & "',HEADCIRCUM = '" & SqlText(sHEADCIRCUM) & "',NUTRITIONPLACE = '" & SqlText(sPPPLACE) & "',FOOD = '" & SqlText(sFOOD) & "', " & _
                    "CHILDDEVELOP = '" & SqlText(sCHILDDEVELOP) & "',BOTTLE = '" & SqlText(sBOTTLE) & "',PROVIDER = '" & SqlText(sPROVIDER) & "',D_UPDATE = '" & SqlText(sD_UPDATE) & "', STATUS_AF = '2' "
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", sql, "ROWID = '" & SqlText(tmpROWID) & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
            End Try
        End If
        ' Clearing and then calling Showdata returns the form to a blank entry state after either
        ' branch.
        ClearDataNutri()
        Showdata()
    End Sub

    ''' <summary>
    ''' Loads the clicked record into the boxes and switches the buttons to edit mode.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim e_1 As Integer
        Dim item As ListViewItem


        ' With several items selected, the loop keeps the first subitem of the last one, so only
        ' one ROWID is ever loaded.
        For e_1 = 0 To ListView1.SelectedItems.Count - 1
            ' get selected item content
            item = ListView1.SelectedItems(e_1)
            tmpROWID = item.SubItems(0).Text
        Next

        Dim Rs As DataSet

        ' Clearing first resets the provider to vPROVIDER_ID, and that default stays when the
        ' row's PROVIDER is DBNull.
        ClearDataNutri()
        Rs = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "m_nutrition", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")
        If Rs.Tables(0).Rows.Count > 0 Then
            tmpDATE_SERV = CStr(Rs.Tables(0).Rows(0).Item("DATE_SERV"))

            ' Reverse of the shift in SaveData: the year gains 543, the text is parsed as yyyyMMdd
            ' under the current culture and shown as dd/MM/yyyy.
            txtDATE_SERV.Text = Date.ParseExact(CStr(CDbl(Rs.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & Rs.Tables(0).Rows(0).Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            txtWEIGHT.Text = CStr(Rs.Tables(0).Rows(0).Item("WEIGHT"))
            txtHEIGHT.Text = CStr(Rs.Tables(0).Rows(0).Item("HEIGHT"))
            txtHEADCIRCUM.Text = CStr(Rs.Tables(0).Rows(0).Item("HEADCIRCUM"))
            txtCHILDDEVELOP.Text = CStr(Rs.Tables(0).Rows(0).Item("CHILDDEVELOP"))
            txtFOOD.Text = CStr(Rs.Tables(0).Rows(0).Item("FOOD"))
            txtBOTTLE.Text = CStr(Rs.Tables(0).Rows(0).Item("BOTTLE"))
            txtPPPLACE.Text = CStr(Rs.Tables(0).Rows(0).Item("NUTRITIONPLACE"))
            lblPPPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)


            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER.Text = CStr(Rs.Tables(0).Rows(0).Item("PROVIDER"))
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            End If

            ' CODE_ID holds comma-separated error codes, which are looked up to build the tooltip.
            If Not IsDBNull(Rs.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = CStr(Rs.Tables(0).Rows(0).Item("CODE_ID"))
                Call LoadValidateResult(lblErrorCode.Text)
            End If
            Call CheckData()
            ' Marks the form as editing an existing row, so Save updates it and Add stays
            ' disabled.
            tmpUpdate = True
            cmdAdd.Enabled = False
            cmdDel.Enabled = True
            cmdSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Resets the date, development, food, bottle, place and provider inputs. The weight, height
    ''' and head-circumference boxes and the tmp fields are left as they are.
    ''' </summary>
    Private Sub ClearDataNutri()
        txtDATE_SERV.Text = ""
        txtCHILDDEVELOP.Text = ""
        optCHILDDEVELOP1.Checked = False
        optCHILDDEVELOP2.Checked = False
        optCHILDDEVELOP3.Checked = False
        txtFOOD.Text = ""
        optFOOD1.Checked = False
        optFOOD2.Checked = False
        optFOOD3.Checked = False
        optFOOD4.Checked = False
        txtBOTTLE.Text = ""
        optBOTTLE1.Checked = False
        optBOTTLE2.Checked = False
        txtPPPLACE.Text = ""
        lblPPPLACE.Text = ""
        txtPROVIDER.Text = vPROVIDER_ID
        cboPROVIDER.SelectedValue = vPROVIDER_ID
    End Sub

    ''' <summary>
    ''' Soft delete: after a Yes, it sets STATUS_AF '8' and stamps D_UPDATE and USER_REC on the row
    ''' in tmpROWID, then puts the buttons back in add mode.
    ''' </summary>
    Private Sub DeleteData()
        Dim sql As String
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ' Same year shift of the server time as in SaveData.
        Dim sD_UPDATE As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        sql = " STATUS_AF = '8', D_UPDATE = '" & SqlText(sD_UPDATE) & "',USER_REC = '" & SqlText(vUSERID) & "' "
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", sql, "ROWID = '" & SqlText(tmpROWID) & "'")
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ClearDataNutri()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        DeleteData()
        Showdata()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveData()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' frmHospSearch leaves its choice in the shared vTmpHcode. Clearing it after reading stops a
    ''' later search from picking up a stale code.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frm As New frmHospSearch
        frm.ShowDialog()
        txtPPPLACE.Text = vTmpHcode
        vTmpHcode = ""
        lblPPPLACE.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtPPPLACE.Text)
    End Sub

    Private Sub cmdDataError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDataError.Click
        ' ckFile is set before the dialog opens so the shared value is in place while frmErrorList
        ' is shown.
        ckFile = "NUTRITION"
        Dim frm As New frmErrorList
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim Rs As DataSet
            Try
                Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                ' Exactly one live person row loads the person. More than one only warns. None
                ' clears the form and returns before ClearDataNutri runs. Any exception in this
                ' block is swallowed.
                If Rs.Tables(0).Rows.Count = 1 Then
                    tmpCID = Rs.Tables(0).Rows(0).Item("CID").ToString
                    Call SearchData()
                ElseIf Rs.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Call ClearData()
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If
        Call ClearDataNutri()
    End Sub

    ''' <summary>
    ''' Same person lookup as cmdDataError_Click, driven by the pPID that frmSearchPersonFromHome
    ''' leaves behind, but with no clearing on zero rows.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frm As New frmSearchPersonFromHome
        frm.ShowDialog()
        Dim Rs As DataSet
        If pPID <> "" Then

            Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If Rs.Tables(0).Rows.Count = 1 Then
                tmpCID = Rs.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf Rs.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Turns a comma list of error codes into their descriptions from l_configcheck. For "A,B" with
    ''' both found, the tooltip reads "descA,descB".
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim strRes2 As String = ""
        tmpErrorDesc2 = ""
        Dim strArr() As String
        Dim Rs As DataSet
        Try
            If strVal = "" Then
                Exit Sub
            End If
            ' The string is split on commas only, so spaces next to a comma stay part of the code
            ' sent to the query.
            strArr = strVal.Split(","c)

            For Each str As String In strArr
                Rs = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(str) & "'")
                If Rs.Tables(0).Rows.Count > 0 Then
                    ' strRes2 is declared outside the loop, so a code with no matching row repeats
                    ' the last description found, or adds an empty entry if none was found yet.
                    strRes2 = Rs.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = strRes2
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & strRes2
                End If
            Next

        Catch ex As Exception

        End Try

        ' Runs after the Try, so an exception part way through still sets the tooltip to whatever
        ' text was built before it.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub

    ''' <summary>
    ''' Opens frmNutriOut, then reloads the person whose PID the dialog left in pPID, following the
    ''' same one, many or none rules as the other lookups.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'วิธี 1
        Dim frm As New frmNutriOut
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim Rs As DataSet
            Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If Rs.Tables(0).Rows.Count = 1 Then
                tmpCID = Rs.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf Rs.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call ClearData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' pPID is filled with the current person before frmNutriOutHx opens, so the dialog starts from
    ''' this person. After it closes, a non-empty pPID drives the reload.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'วิธี 2
        pPID = txtPID.Text

        Dim frm As New frmNutriOutHx
        frm.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim Rs As DataSet
            Rs = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If Rs.Tables(0).Rows.Count = 1 Then
                tmpCID = Rs.Tables(0).Rows(0).Item("CID").ToString
                Call SearchData()
            ElseIf Rs.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Call ClearData()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gathers nutrition rows recorded under other HOSPCODE values for people whose CID also
    ''' appears in this unit's m_person with TYPEAREA 1 or 3 and DISCHARGE 9, from the
    ''' DateTimePicker2 date onward, and copies them into my_nutrition.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Rs As DataSet
        ' The start date gets the same minus 543 year shift as saved dates, so it compares against
        ' DATE_SERV in stored form.
        Rs = ClsBusiness3.Lc_Business3.SELECT_TABLE("B.CID,A.HOSPCODE,DATE_SERV,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE", "m_nutrition A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID ) ", " WHERE  A.HOSPCODE <> '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND DISCHARGE = '9' AND DATE_SERV >= '" & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "' AND CID IN(SELECT CID FROM m_person WHERE  HOSPCODE  = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3') AND DISCHARGE = '9') ")
        Dim i As Integer
        If Rs.Tables(0).Rows.Count > 0 Then
            ' my_nutrition is emptied only when the query returns rows, so an empty result keeps
            ' the previous contents.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_nutrition")
            For i = 0 To Rs.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_nutrition (CID,NUTRITIONPLACE,DATE_SERV,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE)", "'" & SqlText(Rs.Tables(0).Rows(i).Item("CID")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("HOSPCODE")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("DATE_SERV")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("WEIGHT")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("HEIGHT")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("HEADCIRCUM")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("CHILDDEVELOP")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("FOOD")) & "','" & SqlText(Rs.Tables(0).Rows(i).Item("BOTTLE")) & "'")
            Next
            ' The count reported is the number of rows read, one insert having been issued for
            ' each.
            MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & Rs.Tables(0).Rows.Count & " รายการ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
