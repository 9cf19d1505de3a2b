' Code-behind for a prenatal record editor: it fills in pregnancy number, LMP and EDC dates,
' validates and saves the record, marks it deleted, and keeps the provider code box and list in
' step. Dates are shown with years 543 higher than the yyyyMMdd text stored in the database, so
' every read or write shifts the year by 543. The form relies on shared state set elsewhere (pPID,
' pROWID, sPID, tmpPid, sGRAVIDA, tmpUpdate, tmpChkLabor). tmpUpdate decides whether SaveData
' inserts or updates, and SaveData sets it to True after inserting.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Partial Public Class frmPrenatalEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills in missing pregnancy data, then calls CheckLABOR. If the gravida box is empty and no
    ''' linked newborn/labor row exists, it exits without computing dates or calling CheckLABOR.
    ''' </summary>
    Private Sub cmdEDCrefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdEDCrefresh.Click
        ' Takes the server time text and lowers its first four characters by 543, keeping the next
        ' ten unchanged. For example, text starting "2567" becomes "2024" plus characters 4 to 13.
        ' The text needs at least 14 characters.
        Dim nowDate As String = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        If txtGRAVIDA.Text = "" Then
            Dim dsAEFI As DataSet = Lc_Business.SELECT_TABLE("B.GRAVIDA", _
                    "m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) JOIN m_labor C ON(A.PID = C.PID AND B.BDATE = C.BDATE) ", _
                    "WHERE A.PID = '" & pPID & "' ")
            ' Copies the newborn's gravida only onto prenatal rows whose GRAVIDA is null or empty.
            ' The text box itself is not refreshed here.
            If dsAEFI.Tables(0).Rows.Count > 0 Then ''' กำหนดครรภ์ที่ให้อัตโนมัติ
                Lc_BusinessEntity.Updatem_table("m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) JOIN m_labor C ON(A.PID = C.PID AND B.BDATE = C.BDATE)", _
                                  "A.STATUS_AF = '2', A.GRAVIDA = B.GRAVIDA, A.USER_REC = '" & vUSERID & "',A.D_UPDATE = '" & nowDate & "'", _
                                  " IFNULL(A.GRAVIDA,'') = '' AND A.PID = '" & pPID & "' ")
            Else : Exit Sub
            End If
        End If

        ' When an LMP is entered, EDC is derived from it. When both boxes are blank, both dates
        ' are derived from a recorded delivery date. If only EDC is entered, nothing is computed.
        If txtLMP.Text.Replace("_", "").Replace("/", "") <> "" Then ''''คำนวณEDC
            Dim LMP As Date = txtLMP.Text
            ' Despite its name, EDC holds the LMP shifted back 543 years as yyyyMMdd. It is only
            ' passed to CheckDateToday.
            Dim EDC As String = LMP.AddYears(-543).ToString("yyyyMMdd")
            If Not CheckDateToday(EDC) Then
                ' EDC is LMP plus 9 months plus 7 days. For example, 01/01 gives 08/10 of the same
                ' displayed year. It is written as ddMMyyyy without separators.
                txtEDC.Text = CDate(txtLMP.Text).AddMonths(9).AddDays(+7).ToString("ddMMyyyy")
            End If

        ElseIf txtLMP.Text.Replace("_", "").Replace("/", "") = "" And txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then ''''คำนวณวันที่LMP EDC
            ' Only a labor row for this person and the typed gravida with a non-empty BDATE
            ' qualifies. If several match, the first row returned is used.
            Dim dsLABOR As DataSet = Lc_Business.SELECT_TABLE("BDATE", "m_labor", "WHERE PID = '" & pPID & "' AND GRAVIDA = '" & MySqlHelper.EscapeString(txtGRAVIDA.Text) & "' AND IFNULL(BDATE,'') <> '' ")
            If dsLABOR.Tables(0).Rows.Count > 0 Then
                Dim tmpBdate As Object
                tmpBdate = dsLABOR.Tables(0).Rows(0).Item("BDATE")
                ' Adds 543 to the stored year and keeps the MMdd part. For example, BDATE
                ' "20240315" becomes "25670315", shown as 15/03/2567.
                txtEDC.Text = Date.ParseExact(CDbl(tmpBdate.ToString.Substring(0, 4)) + 543 & tmpBdate.ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' Reverses the EDC rule. For example, 15/03/2567 minus 9 months gives 15/06/2566,
                ' and minus 7 days gives 08/06/2566.
                txtLMP.Text = CDate(txtEDC.Text).AddMonths(-9).AddDays(-7).ToString("ddMMyyyy")
            End If
        End If
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Validates in order (person exists, gravida at least 1, LMP, EDC) and stops at the first
    ''' failure, focusing that box. It then inserts a new m_prenatal row or updates the existing one
    ''' according to tmpUpdate.
    ''' </summary>
    Private Sub SaveData()
        If CheckPERSON(Me.txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' OrElse keeps CDbl from running on an empty box. Text that is not numeric will still
        ' throw here.
        If txtGRAVIDA.Text = "" OrElse CDbl(txtGRAVIDA.Text) < 1 Then
            MessageBox.Show("กำหนดครรภ์ที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGRAVIDA.Select()
            Exit Sub
        End If
        If txtLMP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนด LMP ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLMP.Select()
            Exit Sub
        End If
        If txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนด EDC ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEDC.Select()
            Exit Sub
        End If
        Dim tmpGRAVIDA As String = MySqlHelper.EscapeString(txtGRAVIDA.Text)
        ' CDate reads the displayed date, which carries the shifted year, and the result is stored
        ' as a database yyyyMMdd string. For example, 08/06/2566 is stored as "20230608".
        Dim tmpLMP As String = CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd")
        Dim tmpEDC As String = CDate(txtEDC.Text).AddYears(-543).ToString("yyyyMMdd")
        Dim tmpVDRL As String = MySqlHelper.EscapeString(txtHIV_RESULT.Text.Replace("_", ""))
        Dim tmpHB_RESULT As String = MySqlHelper.EscapeString(txtHB_RESULT.Text.Replace("_", ""))
        Dim tmpHIV_RESULT As String = MySqlHelper.EscapeString(txtHIV_RESULT.Text.Replace("_", ""))
        Dim tmpDATE_HCT As String = ""
        ' DATE_HCT and HCT_RESULT are optional and are saved as empty strings when blank.
        If txtDATE_HCT.Text.Replace("_", "").Replace("/", "") <> "" Then tmpDATE_HCT = CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd")
        Dim tmpHCT_RESULT As String = ""
        If txtHCT_RESULT.Text <> "" Then tmpHCT_RESULT = MySqlHelper.EscapeString(txtHCT_RESULT.Text)
        Dim tmpTHALASSEMIA As String = MySqlHelper.EscapeString(txtTHALASSEMIA.Text.Replace("_", ""))
        Dim tmpPROVIDER As String = MySqlHelper.EscapeString(txtPROVIDER.Text)
        Dim nowDate As String = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)


        ' When tmpChkLabor is False the user must confirm. Answering No cancels the save.
        If tmpChkLabor = False Then
            Dim Result As Boolean = MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No
            If Result = True Then Exit Sub
        End If

        If tmpUpdate = False Then
            ' A pregnancy number may appear only once per person, checked against pPID. The insert
            ' itself writes sPID.
            Dim chkAnc As DataSet = Lc_Business.SELECT_TABLE("*", "m_prenatal", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & tmpGRAVIDA & "' ")
            If chkAnc.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้เนื่องจากมีการบันทึกข้อมูลครรภ์นี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try
                Lc_BusinessEntity.Insertm_table("m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,USER_REC,PROVIDER)", _
                                          "'" & vHcode & "','" & sPID & "','" & tmpGRAVIDA & "','" & tmpLMP & "','" & tmpEDC & "','" & tmpVDRL & "','" & _
                                          tmpHB_RESULT & "','" & tmpHIV_RESULT & "','" & tmpDATE_HCT & "','" & tmpHCT_RESULT & "','" & tmpTHALASSEMIA & "','" & nowDate & "'," & _
                                          "'" & vUSERID & "','" & tmpPROVIDER & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' After the insert attempt, later saves take the update branch.
            tmpUpdate = True
        Else
            Try
                ' Targets the single row identified by pROWID. STATUS_AF is set to '2' on every
                ' row this branch touches.
                Lc_BusinessEntity.Updatem_table("m_prenatal", "STATUS_AF = '2', GRAVIDA = '" & tmpGRAVIDA & "',LMP = '" & tmpLMP & "', EDC = '" & tmpEDC & "'," & _
                                          "VDRL_RESULT = '" & tmpVDRL & "' ,HIV_RESULT = '" & tmpHIV_RESULT & "' ,HB_RESULT = '" & tmpHB_RESULT & "', HIV_RESULT = '" & tmpHIV_RESULT & "'," & _
                                          "DATE_HCT = '" & tmpDATE_HCT & "',HCT_RESULT = '" & tmpHCT_RESULT & "',THALASSEMIA = '" & tmpTHALASSEMIA & "',USER_REC = '" & vUSERID & "'," & _
                                          "D_UPDATE = '" & nowDate & "',PROVIDER = '" & tmpPROVIDER & "'", "ROWID = '" & pROWID & "'")
                ' The related tables are updated in sequence for tmpPid. Gravida is filled only
                ' where it is still empty. The final labor update pushes LMP and EDC onto every
                ' labor row that carries this gravida.
                Lc_BusinessEntity.Updatem_table("m_anc", "STATUS_AF = '2', GRAVIDA = '" & tmpGRAVIDA & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & nowDate & "'", " IFNULL(GRAVIDA,'') = '' AND (DATE_SERV > '" & tmpLMP & "' AND DATE_SERV < '" & tmpLMP & "') AND PID = '" & tmpPid & "' ")
                '''m_labor อัปเดท LMP และ EDC
                Lc_BusinessEntity.Updatem_table("m_labor", "STATUS_AF = '2', GRAVIDA = '" & tmpGRAVIDA & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & nowDate & "'", " IFNULL(GRAVIDA,'') = '' AND LMP = '" & tmpLMP & "' AND PID = '" & tmpPid & "'")
                Lc_BusinessEntity.Updatem_table("m_labor", "STATUS_AF = '2', USER_REC = '" & vUSERID & "',D_UPDATE = '" & nowDate & "' ,LMP = '" & tmpLMP & "',EDC = '" & tmpEDC & "' ", " GRAVIDA = '" & tmpGRAVIDA & "' AND PID = '" & tmpPid & "'")
                'm_newborn
                Lc_BusinessEntity.Updatem_table("m_newborn A JOIN m_labor B ON(A.MPID = B.PID AND A.BDATE = B.BDATE)", "A.STATUS_AF = '2', A.GRAVIDA = '" & tmpGRAVIDA & "',A.USER_REC = '" & vUSERID & "',A.D_UPDATE = '" & nowDate & "'", " IFNULL(A.GRAVIDA,'') = '' AND MPID = '" & tmpPid & "'")
                'm_postnatal
                Lc_BusinessEntity.Updatem_table("m_postnatal A JOIN m_labor B ON(A.PID = B.PID AND A.BDATE = B.BDATE)", "A.STATUS_AF = '2', A.GRAVIDA = '" & tmpGRAVIDA & "',A.USER_REC = '" & vUSERID & "',A.D_UPDATE = '" & nowDate & "'", " IFNULL(A.GRAVIDA,'') = '' AND A.PID = '" & tmpPid & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub cmdLABORSAVE_Click(sender As System.Object, e As System.EventArgs) Handles cmdLABORSAVE.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Rows are not removed. Prenatal, ANC and labor rows for pPID and sGRAVIDA get STATUS_AF '8',
    ''' the same value the person search excludes. Newborn and postnatal rows are left as they are.
    ''' </summary>
    Private Sub cmdDel_Click(sender As System.Object, e As System.EventArgs) Handles cmdDel.Click
        Dim Result As Boolean = MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No
        If Result = True Then Exit Sub
        Dim nowDate As String = (CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Lc_BusinessEntity.Updatem_table("m_prenatal", " STATUS_AF = '8', D_UPDATE = '" & nowDate & "',USER_REC = '" & vUSERID & "' ", "PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "'")
        Lc_BusinessEntity.Updatem_table("m_anc", " STATUS_AF = '8', D_UPDATE = '" & nowDate & "',USER_REC = '" & vUSERID & "' ", "PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "'")
        Lc_BusinessEntity.Updatem_table("m_labor", " STATUS_AF = '8', D_UPDATE = '" & nowDate & "',USER_REC = '" & vUSERID & "' ", "PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "'")
    End Sub

    Private Sub cmdDetail_Click(sender As System.Object, e As System.EventArgs) Handles cmdDetail.Click
        Dim ft As New frmPersonAdd
        ft.ShowDialog()
    End Sub

    Private Sub cmdSearhFromHome_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        ' The search dialog reports its choice through the shared pPID. If pPID is empty
        ' afterwards, nothing happens.
        Dim Form As New frmSearchPersonFromHome
        Form.ShowDialog()
        If pPID <> "" Then
            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & pPID & "' AND STATUS_AF <> '8'")
            ' Only exactly one active match loads the person: its CID goes into tmpCID before
            ' SearchData runs. Zero or several matches only show a message.
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else

        End If
    End Sub


    ''' <summary>
    ''' The provider code is checked on Enter and again on Leave. A valid code selects the matching
    ''' list item, and an invalid one is selected for retyping.
    ''' </summary>
    Private Sub txtPROVIDER_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPROVIDER.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If CheckPROVIDER(Me.txtPROVIDER.Text) = True Then
                        Me.cboPROVIDER.SelectedValue = Me.txtPROVIDER.Text
                    Else
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtPROVIDER.SelectAll()
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtPROVIDER_Leave(sender As System.Object, e As System.EventArgs) Handles txtPROVIDER.Leave
        If CheckPROVIDER(Me.txtPROVIDER.Text) = True Then
            Me.cboPROVIDER.SelectedValue = Me.txtPROVIDER.Text
        Else
            MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.SelectAll()
            Exit Sub
        End If
    End Sub

    Private Sub cboPROVIDER_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cboPROVIDER.SelectionChangeCommitted
        ' Copies the chosen list value back into the code box, so the box and the list stay in
        ' step in both directions.
        Me.txtPROVIDER.Text = cboPROVIDER.SelectedValue
    End Sub
End Class
