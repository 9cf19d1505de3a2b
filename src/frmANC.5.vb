' Handles part of the prenatal record form: date pickers copy their dates into text boxes as
' dd/MM/yyyy, and option buttons write one-digit result codes into text boxes, each then calling
' CheckLABOR. ShowDataANC and DisplayDataANC fill ListView1 with the visits stored for the current
' person and pregnancy. SaveData checks the form, converts its dates from the displayed era to
' yyyyMMdd by subtracting 543 years, and then inserts or updates m_prenatal depending on
' tmpUpdate. The button handlers copy form values into form-level variables such as pPID, sLMP,
' sGRAVIDA and sName before opening a modal dialog, and refresh the lists once it closes.
Imports System.Data.SqlClient
Imports System.Globalization
Imports DPUruNet
Imports MySql.Data.MySqlClient

Partial Public Class frmANC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter commits the picked date to txtEDC and runs CheckLABOR; any exception from either step
    ''' is caught and discarded, so a failure leaves the form as it was.
    ''' </summary>
    Private Sub DateTimePicker2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the picker does the same as Enter and also moves focus to txtEDC, so the date is
    ''' committed whether the user presses Enter or just tabs away.
    ''' </summary>
    Private Sub DateTimePicker2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.LostFocus
        txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
        txtEDC.Select()
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' Only mirrors the value, without CheckLABOR, so scrolling through dates does not run the
    ''' check on every change.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        txtEDC.Text = DateTimePicker2.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Reveals the picker used to fill txtDATE_HCT.
    ''' </summary>
    Private Sub cmdHCT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHCT.Click
        DateTimePicker3.Visible = True
    End Sub

    ''' <summary>
    ''' Same Enter handling as DateTimePicker2, but it targets txtDATE_HCT.
    ''' </summary>
    Private Sub DateTimePicker3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
                CheckLABOR()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Commits the date on focus loss and returns focus to txtDATE_HCT before running CheckLABOR.
    ''' </summary>
    Private Sub DateTimePicker3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.LostFocus
        txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
        txtDATE_HCT.Select()
        CheckLABOR()
    End Sub

    Private Sub DateTimePicker3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker3.ValueChanged
        txtDATE_HCT.Text = DateTimePicker3.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Loads the visits for the person in pPID and the pregnancy number in tmpGRAVIDA, newest
    ''' DATE_SERV first. Rows with STATUS_AF 8 are left out. An empty result clears the list instead
    ''' of leaving rows from the previous pregnancy.
    ''' </summary>
    Private Sub ShowDataANC()
        Dim Getdata As DataSet = Nothing

        Getdata = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(tmpGRAVIDA) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If Getdata.Tables(0).Rows.Count > 0 Then
            DisplayDataANC(Getdata)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Turns Nothing and DBNull into an empty string and escapes everything else with MySqlHelper,
    ''' so values can be placed between the single quotes of the hand-built SQL in this form.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySqlHelper.EscapeString(value.ToString())
    End Function

    ''' <summary>
    ''' Builds one row per visit with these columns in order: raw DATE_SERV, formatted date, GA,
    ''' ANCNO, result text, place code with hospital name, provider name and ROWID. Column positions
    ''' depend on each branch adding exactly one subitem.
    ''' </summary>
    Private Sub DisplayDataANC(ByVal ds As DataSet)
        Dim sA() As String = Nothing
        Dim dr As DataRow
        Dim MyDate As String = ""
        Dim item2 As ListViewItem
        Try
            Me.ListView1.Items.Clear()
            ' BeginUpdate holds off repainting until EndUpdate, after all rows are added.
            Me.ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If dr.Item("DATE_SERV") <> "" Then
                    item2 = Me.ListView1.Items.Add(dr.Item("DATE_SERV"))
                    ' DATE_SERV is read as yyyyMMdd, and 543 is added to its year before parsing
                    ' with the current culture. For example, "20230515" becomes 2023+543 = 2566,
                    ' giving "25660515", which is then shown as "d MMM yyyy".
                    item2.SubItems.Add(Date.ParseExact((dr.Item("DATE_SERV").ToString.Substring(0, 4) + 543) & dr.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item2 = Me.ListView1.Items.Add("")
                    item2.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("GA")) Then
                    item2.SubItems.Add(dr.Item("GA"))
                Else
                    item2.SubItems.Add("")
                End If

                'หมายเลข ANC
                If Not IsDBNull(dr.Item("ANCNO")) Then
                    item2.SubItems.Add(dr.Item("ANCNO"))
                Else
                    item2.SubItems.Add("")
                End If

                ' ผลการตรวจประเมิน
                If Not IsDBNull(dr.Item("ANCRESULT")) Then
                    ' Result codes 1, 2 and 9 map to the labels for normal, abnormal and unknown.
                    ' An empty string adds an empty column.
                    If dr.Item("ANCRESULT") = "1" Then
                        item2.SubItems.Add("ปกติ")
                    ElseIf dr.Item("ANCRESULT") = "2" Then
                        item2.SubItems.Add("ผิดปกติ")
                    ElseIf dr.Item("ANCRESULT") = "9" Then
                        item2.SubItems.Add("ไม่ทราบ")
                    ElseIf dr.Item("ANCRESULT") = "" Then
                        item2.SubItems.Add("")
                    End If
                Else
                    item2.SubItems.Add("")
                End If

                'สถานที่ฝากครรภ์ 
                If Not IsDBNull(dr.Item("ANCPLACE")) Then
                    ' Shows the place code followed by the hospital name looked up for that code,
                    ' joined by " : ".
                    item2.SubItems.Add(dr.Item("ANCPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr.Item("ANCPLACE")))
                Else
                    item2.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("PROVIDER")) Then
                    item2.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr.Item("PROVIDER")))
                Else
                    item2.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("ROWID")) Then
                    ' ROWID is kept as the last column so a selected row can be traced back to its
                    ' stored record.
                    item2.SubItems.Add(dr.Item("ROWID"))
                Else
                    item2.SubItems.Add("")
                End If

                ' Gives rows at even indices (0, 2, 4 and so on) a MintCream background to produce
                ' a striped list.
                If item2.Index Mod 2 = 0 Then
                    item2.BackColor = Color.MintCream
                End If
            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the visit entry dialog only after a pregnancy number and an LMP are set. OrElse skips
    ''' the numeric comparison when txtGRAVIDA is empty; a non-numeric value would fail that
    ''' comparison with a cast error.
    ''' </summary>
    Private Sub cmdAnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnc.Click
        If txtGRAVIDA.Text = "" OrElse txtGRAVIDA.Text < 1 Then
            MessageBox.Show("กำหนดครรภ์ที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGRAVIDA.Select()
            Exit Sub
        End If
        ' Stripping the mask's underscores and slashes leaves an empty string only when nothing
        ' was typed into the masked date.
        If txtLMP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนด LMP ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLMP.Select()
            Exit Sub
        End If

        ' The dialog reads these form-level variables, so they must be set before ShowDialog.
        pPID = txtPID.Text
        sLMP = txtLMP.Text
        sGRAVIDA = txtGRAVIDA.Text
        sName = txtName.Text & "  " & txtLName.Text
        Dim Frmaddprenatal As frmANCadd = New frmANCadd()
        Frmaddprenatal.ShowDialog()

        ' Runs after the modal dialog closes, so visits added there appear at once.
        ShowDataANC()

    End Sub

    ''' <summary>
    ''' Validates the form, builds values for m_prenatal, and then inserts a new row when tmpUpdate
    ''' is False or updates the row at tmpROWID otherwise.
    ''' </summary>
    Private Sub SaveData()
        Dim mDate As String = ""
        Dim mDate2 As String = ""
        Dim mDate3 As String = ""
        Dim mTHAL As String = ""
        Dim mPID As String = ""
        Dim mGRAVIDA As String = ""
        Dim mLMP As String = ""
        Dim mEDC As String = ""
        Dim mHB_RESULT As String = ""
        Dim mHIV_RESULT As String = ""
        Dim mVDRL_RESULT As String = ""
        Dim mSTATUS_AF As String = ""
        Dim mUSER_REC As String = ""
        Dim mHCT_RESULT As String = ""
        Dim mHCT_RESULT2 As String = ""
        Dim mD_UPDATE As String = ""

        If txtGRAVIDA.Text = "" OrElse txtGRAVIDA.Text < 1 Then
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


        mPID = txtPID.Text
        mGRAVIDA = txtGRAVIDA.Text
        ' The typed dates use a year 543 higher than the stored one. For example, 15/05/2566 is
        ' stored as 20230515.
        mLMP = CDate(txtLMP.Text).AddYears(-543).ToString("yyyyMMdd")
        mEDC = CDate(txtEDC.Text).AddYears(-543).ToString("yyyyMMdd")
        mVDRL_RESULT = txtVDRL_RESULT.Text.Replace("_", "")
        mHB_RESULT = txtHB_RESULT.Text.Replace("_", "")
        mHIV_RESULT = txtHIV_RESULT.Text.Replace("_", "")

        mDate = ""
        ' The HCT dates are optional; an unfilled mask stores an empty string instead of a date.
        If txtDATE_HCT.Text.Replace("_", "").Replace("/", "") <> "" Then
            mDate = CDate(txtDATE_HCT.Text).AddYears(-543).ToString("yyyyMMdd")
        End If

        mHCT_RESULT = ""
        If txtHCT_RESULT.Text <> "" Then
            mHCT_RESULT = txtHCT_RESULT.Text
        End If

        mDate2 = ""
        If txtDATE_HCT2.Text.Replace("_", "").Replace("/", "") <> "" Then
            mDate2 = CDate(txtDATE_HCT2.Text).AddYears(-543).ToString("yyyyMMdd")
        End If

        mHCT_RESULT2 = ""
        If txtHCT_RESULT2.Text <> "" Then
            mHCT_RESULT2 = txtHCT_RESULT2.Text
        End If

        mTHAL = txtTHALASSEMIA.Text.Replace("_", "")
        ' Takes the first four characters of the server time as a year, subtracts 543, and appends
        ' the next ten characters. For example, a leading "2566" becomes 2023. The server string
        ' must be at least 14 characters long.
        mD_UPDATE = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' When CheckLABOR has left tmpChkLabor False, the user must confirm before an incomplete
        ' record is saved. Answering No stops without saving.
        If tmpChkLabor = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        If tmpUpdate = False Then

            ' Refuses to insert a second active record (STATUS_AF not 8) for the same person and
            ' pregnancy number.
            Dim Getdata As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_prenatal", " WHERE PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(txtGRAVIDA.Text) & "' AND STATUS_AF <> '8' ")

            If Getdata.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้เนื่องจากมีการบันทึกข้อมูลครรภ์นี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Try
                ' New rows get STATUS_AF 1. The LMP, EDC and HCT dates are inserted unescaped
                ' because they come only from date formatting and hold digits or nothing.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,USER_REC,STATUS_AF,DATE_HCT2,HCT_RESULT2,PROVIDER)", "'" & SqlText(vHcode) & "','" & SqlText(mPID) & "','" & SqlText(mGRAVIDA) & "','" & mLMP & "','" & mEDC & "','" & SqlText(mVDRL_RESULT) & "','" & SqlText(mHB_RESULT) & "','" & SqlText(mHIV_RESULT) & "','" & mDate & "','" & SqlText(mHCT_RESULT) & "','" & SqlText(mTHAL) & "','" & SqlText(mD_UPDATE) & "','" & SqlText(vUSERID) & "','1','" & mDate2 & "','" & SqlText(mHCT_RESULT2) & "','" & SqlText(txtPROVIDER.Text) & "'")

                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            ' From here on, later saves on this form take the update branch. The visit button is
            ' enabled once a prenatal record exists.
            tmpUpdate = True
            cmdAnc.Enabled = True
            ShowDataLABOR()

        Else
            Try
                ' An update sets STATUS_AF to 2 and matches the row by tmpROWID. HIV_RESULT
                ' appears twice in the SET list, both times with the same value.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_prenatal", "STATUS_AF = '2', GRAVIDA = '" & SqlText(mGRAVIDA) & "',LMP = '" & mLMP & "', EDC = '" & mEDC & "',VDRL_RESULT = '" & SqlText(mVDRL_RESULT) & "' ,HIV_RESULT = '" & SqlText(mHIV_RESULT) & "' ,HB_RESULT = '" & SqlText(mHB_RESULT) & "', HIV_RESULT = '" & SqlText(mHIV_RESULT) & "',DATE_HCT = '" & mDate & "',HCT_RESULT = '" & SqlText(mHCT_RESULT) & "',THALASSEMIA = '" & SqlText(mTHAL) & "',USER_REC = '" & SqlText(vUSERID) & "',D_UPDATE = '" & SqlText(mD_UPDATE) & "',DATE_HCT2 = '" & mDate2 & "',HCT_RESULT2 = '" & SqlText(mHCT_RESULT2) & "',PROVIDER = '" & SqlText(txtPROVIDER.Text) & "'", "ROWID = '" & SqlText(tmpROWID) & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Blocks saving for a person whose sex shows as male (ชาย), and for a PID that CheckPERSON
    ''' does not find.
    ''' </summary>
    Private Sub cmdLABORSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLABORSAVE.Click
        If txtSex.Text = "ชาย" Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากเป็นเพศชาย!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        SaveData()
    End Sub

    ''' <summary>
    ''' Checks the same preconditions as cmdAnc, but in two separate steps. CInt still throws if
    ''' txtGRAVIDA holds text that is not a number.
    ''' </summary>
    Private Sub cmdLABOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLABOR.Click
        If txtGRAVIDA.Text = "" Then
            MessageBox.Show("กำหนดครรภ์ที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGRAVIDA.Select()
            Exit Sub
        End If
        If CInt(txtGRAVIDA.Text) < 1 Then
            MessageBox.Show("กำหนดครรภ์ที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGRAVIDA.Select()
            Exit Sub
        End If
        If txtLMP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนด LMP ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLMP.Select()
            Exit Sub
        End If
        sLMP = txtLMP.Text
        sGRAVIDA = txtGRAVIDA.Text
        ' sEDC is filled only when an EDC was entered. When it is blank, sEDC keeps whatever value
        ' it had before.
        If txtEDC.Text.Replace("_", "").Replace("/", "") <> "" Then
            sEDC = CDate(txtEDC.Text).AddYears(-543).ToString("yyyyMMdd")
        End If

        pPID = txtPID.Text
        sName = txtName.Text & "  " & txtLName.Text
        sPID = pPID
        ' Opens the labor dialog modally after the shared variables above are set, and then
        ' refreshes the labor data.
        Dim Frmaddprenatal As frmLABOR = New frmLABOR()
        Frmaddprenatal.ShowDialog()


        ShowDataLABOR()

    End Sub

    ''' <summary>
    ''' Lets the user pick a person in frmPrenatalName, which leaves the choice in pPID. An empty
    ''' pPID means nothing was chosen, and the handler stops.
    ''' </summary>
    Private Sub cmdPRENATAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPRENATAL.Click
        Dim tpid As DataSet = Nothing
        Dim frmProvider As frmPrenatalName = New frmPrenatalName()
        frmProvider.ShowDialog()
        txtPID.Text = pPID
        If pPID <> "" Then
            tpid = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            ' Only an exact single match in m_person loads the record through SearchData. Several
            ' matches show an error, and no match shows a warning and clears the form.
            If tpid.Tables(0).Rows.Count = 1 Then
                tmpCID = tpid.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            ElseIf tpid.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ClearData()
            End If
        Else

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The HB option buttons store codes 1 to 4 or 9 in txtHB_RESULT, which SaveData reads. Each
    ''' click re-runs CheckLABOR so tmpChkLabor follows the current selection.
    ''' </summary>
    Private Sub optHB_RESULT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHB_RESULT1.Click
        If optHB_RESULT1.Checked = True Then
            txtHB_RESULT.Text = "1"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHB_RESULT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHB_RESULT2.Click
        If optHB_RESULT2.Checked = True Then
            txtHB_RESULT.Text = "2"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHB_RESULT3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHB_RESULT3.Click
        If optHB_RESULT3.Checked = True Then
            txtHB_RESULT.Text = "3"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHB_RESULT4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHB_RESULT4.Click
        If optHB_RESULT4.Checked = True Then
            txtHB_RESULT.Text = "4"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHB_RESULT9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHB_RESULT9.Click
        If optHB_RESULT9.Checked = True Then
            txtHB_RESULT.Text = "9"
        End If
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' The HIV options follow the same pattern, writing 1 to 4 or 9 into txtHIV_RESULT.
    ''' </summary>
    Private Sub optHIV_RESULT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHIV_RESULT1.Click
        If optHIV_RESULT1.Checked = True Then
            txtHIV_RESULT.Text = "1"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHIV_RESULT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHIV_RESULT2.Click
        If optHIV_RESULT2.Checked = True Then
            txtHIV_RESULT.Text = "2"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHIV_RESULT3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHIV_RESULT3.Click
        If optHIV_RESULT3.Checked = True Then
            txtHIV_RESULT.Text = "3"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHIV_RESULT4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHIV_RESULT4.Click
        If optHIV_RESULT4.Checked = True Then
            txtHIV_RESULT.Text = "4"
        End If
        CheckLABOR()
    End Sub

    Private Sub optHIV_RESULT9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHIV_RESULT9.Click
        If optHIV_RESULT9.Checked = True Then
            txtHIV_RESULT.Text = "9"
        End If
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' The VDRL options write 1 to 4 or 9 into txtVDRL_RESULT, followed by CheckLABOR.
    ''' </summary>
    Private Sub optVDRL_RESULT1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT1.Click
        If optVDRL_RESULT1.Checked = True Then
            txtVDRL_RESULT.Text = "1"
        End If
        CheckLABOR()
    End Sub

    Private Sub optVDRL_RESULT2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT2.Click
        If optVDRL_RESULT2.Checked = True Then
            txtVDRL_RESULT.Text = "2"
        End If
        CheckLABOR()
    End Sub

    Private Sub optVDRL_RESULT3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT3.Click
        If optVDRL_RESULT3.Checked = True Then
            txtVDRL_RESULT.Text = "3"
        End If
        CheckLABOR()
    End Sub

    Private Sub optVDRL_RESULT4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT4.Click
        If optVDRL_RESULT4.Checked = True Then
            txtVDRL_RESULT.Text = "4"
        End If
        CheckLABOR()
    End Sub

    Private Sub optVDRL_RESULT9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVDRL_RESULT9.Click
        If optVDRL_RESULT9.Checked = True Then
            txtVDRL_RESULT.Text = "9"
        End If
        CheckLABOR()
    End Sub

    ''' <summary>
    ''' The thalassemia options offer only codes 1 to 3, written into txtTHALASSEMIA.
    ''' </summary>
    Private Sub optTHALASSEMIA1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA1.Click
        If optTHALASSEMIA1.Checked = True Then
            txtTHALASSEMIA.Text = "1"
        End If
        CheckLABOR()
    End Sub

    Private Sub optTHALASSEMIA2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA2.Click
        If optTHALASSEMIA2.Checked = True Then
            txtTHALASSEMIA.Text = "2"
        End If
        CheckLABOR()
    End Sub

    Private Sub optTHALASSEMIA3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTHALASSEMIA3.Click
        If optTHALASSEMIA3.Checked = True Then
            txtTHALASSEMIA.Text = "3"
        End If
        CheckLABOR()
    End Sub

End Class
