' Records antenatal care for the person in pPID: an ANC visit (with an optional follow-up
' appointment) and the prenatal summary for one pregnancy, written to MySQL through the
' ClsBusiness and ClsBusinessEntity helpers. Dates typed on the form carry a year 543 higher than
' the year stored in the database, so each save subtracts 543 and the list view adds it back.
' cmdAdd_Click validates, checks for duplicates, inserts, then calls ShowDataANC, which reloads
' the visits for the current gravida and hands them to DisplayData. cmdLABORSAVE_Click inserts or
' updates m_prenatal depending on the form-level flag tmpUpdate, which it sets after its first
' insert.
Imports MySql.Data.MySqlClient ' Namespace MySql Connector
Imports System.Globalization
Imports FenvaTro.ClsBusinessEntity
Partial Public Class frmAncService
    Inherits System.Windows.Forms.Form

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Nothing is written unless ModEnCrypt.CheckPERSON accepts pPID.
        If ModEnCrypt.CheckPERSON(pPID) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The masked box still holds "_" and "/" placeholders when blank, so they are stripped
        ' before testing for emptiness; txtPROVIDER and txtAPDATE are tested the same way.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันรับบริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        ElseIf txtGA.Text = "" Or txtGA.Text < 1 Then
            MessageBox.Show("กำหนดอายุครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.Select()
            Exit Sub
        ElseIf optANCRESULT1.Checked = False And optANCRESULT2.Checked = False And optANCRESULT9.Checked = False Then
            MessageBox.Show("กำหนดผลการตรวจครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtANCRESULT.Select()
            Exit Sub
        ElseIf txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If

        Dim dteDATE_SERV As Date
        dteDATE_SERV = CDate(txtDATE_SERV.Text)

        Dim strDATE_SERV As String
        strDATE_SERV = dteDATE_SERV.ToString("yyyyMMdd")

        ' The first four digits are converted to a number by VB's late binding, so "25660315"
        ' becomes 2566 - 543 = 2023 joined to "0315", giving "20230315".
        strDATE_SERV = (strDATE_SERV.ToString.Substring(0, 4) - 543) & strDATE_SERV.ToString.Substring(4, 4)

        Dim ds As DataSet
        ' A person may have one active visit per service date; rows with STATUS_AF '8' are
        ' ignored, so a date used only by those rows can be saved again.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE PID = '" & pPID & "' AND DATE_SERV = '" & strDATE_SERV & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีการบันทึกแล้วไม่สามารถบันทึกซ้ำได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim strD_UPDATE As String
        ' Same year shift on the server time: the first four characters lose 543 and the next ten
        ' are kept, so the value must be at least 14 characters long.
        strD_UPDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim strGRAVIDA As String = MySqlHelper.EscapeString(txtGRAVIDA.Text)
        Dim strPROVIDER As String = MySqlHelper.EscapeString(txtPROVIDER.Text)
        ' ANCNO is not typed by the user; it is computed from the GA text by
        ' ModEnCrypt.CheckANCNO.
        Dim strANCNO As String = MySqlHelper.EscapeString(ModEnCrypt.CheckANCNO(txtGA.Text))
        Dim strGA As String = MySqlHelper.EscapeString(txtGA.Text)
        Dim strANCRESULT As String = MySqlHelper.EscapeString(txtANCRESULT.Text)
        ' ANCPLACE is filled with vHcode, the same value as HOSPCODE, and the visit row is saved
        ' with STATUS_AF '2'.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_anc (HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','" & strDATE_SERV & "','" & strGRAVIDA & "','" & strANCNO & "','" & strGA & "','" & strANCRESULT & "','" & vHcode & "','" & strPROVIDER & "','" & strD_UPDATE & "','" & vUSERID & "','2'")
        ' An appointment row is added only when an appointment date was typed; it shares the
        ' visit's SEQ, service date, provider and update stamp.
        If txtAPDATE.Text.Replace("_", "").Replace("/", "") <> "" Then
            Dim dteAPDATE As Date
            dteAPDATE = CDate(txtAPDATE.Text)

            Dim strAPDATE As String
            strAPDATE = dteAPDATE.ToString("yyyyMMdd")
            strAPDATE = (strAPDATE.ToString.Substring(0, 4) - 543) & strAPDATE.ToString.Substring(4, 4)
            ' CLINIC, APTYPE and APDIAG are fixed literals here, REMARK is empty and STATUS_AF is
            ' '1'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)", "'" & vHcode & "','" & pPID & "','" & sSEQ & "','00000','" & strDATE_SERV & "','" & strAPDATE & "','131','Z349','" & strPROVIDER & "','" & strD_UPDATE & "','" & vUSERID & "','1','" & "" & "'")
        End If
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        cmdAdd.Enabled = True
        ' Reload so the new visit shows in ListView1.
        ShowDataANC()
    End Sub
    Private Sub ShowDataANC()
        Dim ds As DataSet
        ' Lists the person's active visits for the gravida currently in txtGRAVIDA, newest service
        ' date first; with no rows the list is simply cleared.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & MySqlHelper.EscapeString(txtGRAVIDA.Text) & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Builds one ListView row per visit with columns: stored date, display date, GA, ANCNO, result
    ''' text, place code and hospital name, provider name, ROWID.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Parameter() As String = Nothing, Nullable As String = ""
        Dim Item As ListViewItem
        Try
            ListView1.Items.Clear()
            Dim Rowx As DataRow
            ' BeginUpdate stops the list from repainting for every added row until EndUpdate.
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Rowx = ds.Tables(0).Rows(i)
                If Rowx("DATE_SERV") <> "" Then
                    Item = ListView1.Items.Add(Rowx("DATE_SERV"))
                    ' Reverses the save conversion: "20230315" becomes "25660315", which is parsed
                    ' and shown as day, short month name and year in the current culture.
                    Item.SubItems.Add(DateTime.ParseExact((Rowx("DATE_SERV").ToString.Substring(0, 4) + 543) & Rowx("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    Item = ListView1.Items.Add("")
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(Rowx("GA")) Then
                    Item.SubItems.Add(Rowx("GA"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(Rowx("ANCNO")) Then
                    Item.SubItems.Add(Rowx("ANCNO"))
                Else
                    Item.SubItems.Add("")
                End If

                If Not IsDBNull(Rowx("ANCRESULT")) Then
                    ' ANCRESULT codes 1, 2 and 9 are turned into Thai labels for the result
                    ' column.
                    If Rowx("ANCRESULT") = "1" Then
                        Item.SubItems.Add("ปกติ")
                    ElseIf Rowx("ANCRESULT") = "2" Then
                        Item.SubItems.Add("ผิดปกติ")
                    ElseIf Rowx("ANCRESULT") = "9" Then
                        Item.SubItems.Add("ไม่ทราบ")
                    Else
                        Item.SubItems.Add(Rowx(""))
                    End If
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(Rowx("ANCPLACE")) Then
                    ' Shows the place code followed by the hospital name looked up for that code.
                    Item.SubItems.Add(Rowx("ANCPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Rowx("ANCPLACE")))
                Else
                    Item.SubItems.Add("")
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(Rowx("PROVIDER")) Then
                    ' The provider code is replaced by the name returned by SELECT_NAME_PROVIDER.
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(Rowx("PROVIDER")))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(Rowx("ROWID")) Then
                    ' The row's ROWID is carried as the last column of the item.
                    Item.SubItems.Add(Rowx("ROWID"))
                Else
                    Item.SubItems.Add("")
                End If
                ' Even-indexed rows get a MintCream background, giving alternate shading.
                If Item.Index Mod 2 = 0 Then Item.BackColor = System.Drawing.Color.MintCream
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception while filling the list is shown to the user with the "Error002"
            ' caption instead of being raised.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdLABORSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLABORSAVE.Click
        ' Saves the prenatal summary for one pregnancy; gravida must be filled and at least 1, and
        ' LMP and EDC are required.
        If txtGRAVIDA.Text = "" Or txtGRAVIDA.Text < 1 Then
            MessageBox.Show("กำหนดครรภ์ที่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGRAVIDA.Select()
            Exit Sub
        End If
        If txtLMP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนด LMP ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLMP.Select()
            Exit Sub
        ElseIf txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนด EDC ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtEDC.Select()
            Exit Sub
        End If
        Dim strGRAVIDA, strEDC, strLMP, strHCT, strHB_RESULT, strHIV_RESULT, strThalassemia, strRasult As String
        Dim dtestr As Date, dtereMain As Date, dteD_UPDATE As String, dteDATE_HCT, dteDATE_HCT2 As String, strHCT2 As String

        strGRAVIDA = MySqlHelper.EscapeString(txtGRAVIDA.Text)

        dtestr = CDate(txtLMP.Text)
        ' Here the year shift is done on the Date with AddYears(-543) instead of on the string,
        ' giving the same yyyyMMdd form as the visit dates.
        dtereMain = dtestr.AddYears(-543)
        strLMP = dtereMain.ToString("yyyyMMdd")

        dtestr = CDate(txtEDC.Text)
        dtereMain = dtestr.AddYears(-543)
        strEDC = dtereMain.ToString("yyyyMMdd")

        ' Underscores left by the input masks are removed from the lab results before escaping.
        strRasult = MySqlHelper.EscapeString(txtVDRL_RESULT.Text.Replace("_", ""))
        strHB_RESULT = MySqlHelper.EscapeString(txtHB_RESULT.Text.Replace("_", ""))
        strHIV_RESULT = MySqlHelper.EscapeString(txtHIV_RESULT.Text.Replace("_", ""))

        ' Haematocrit dates and results are optional; when blank they are stored as empty strings
        ' rather than NULL.
        dteDATE_HCT = ""
        If txtDATE_HCT.Text.Replace("_", "").Replace("/", "") <> "" Then
            dtestr = CDate(txtDATE_HCT.Text)
            dtereMain = dtestr.AddYears(-543)
            dteDATE_HCT = dtereMain.ToString("yyyyMMdd")
        End If
        strHCT = ""
        If txtHCT_RESULT.Text <> "" Then strHCT = MySqlHelper.EscapeString(txtHCT_RESULT.Text)

        dteDATE_HCT2 = ""
        If txtDATE_HCT2.Text.Replace("_", "").Replace("/", "") <> "" Then
            dtestr = CDate(txtDATE_HCT2.Text)
            dtereMain = dtestr.AddYears(-543)
            dteDATE_HCT2 = dtereMain.ToString("yyyyMMdd")
        End If
        strHCT2 = ""
        If txtHCT_RESULT2.Text <> "" Then strHCT2 = MySqlHelper.EscapeString(txtHCT_RESULT2.Text)

        strThalassemia = MySqlHelper.EscapeString(txtTHALASSEMIA.Text.Replace("_", ""))
        dteD_UPDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' While tmpChkLabor is False the user must confirm saving incomplete data; answering No
        ' leaves before anything is written.
        If tmpChkLabor = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ต้องการบันทึกต่อหรือไม่? กด Yes หากต้องการบันทึกต่อ กด No หากไม่ต้องการบันทึกต่อ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        ' tmpUpdate False means insert a new m_prenatal row; True means update the row identified
        ' by tmpROWID.
        If tmpUpdate = False Then
            Dim ds As DataSet
            ' Only one active prenatal row is allowed per person and gravida.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_prenatal", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & strGRAVIDA & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้เนื่องจากมีการบันทึกข้อมูลครรภ์นี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Try
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_prenatal (HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,USER_REC,STATUS_AF,DATE_HCT2,HCT_RESULT2,PROVIDER)", "'" & vHcode & "','" & pPID & "','" & strGRAVIDA & "','" & strLMP & "','" & strEDC & "','" & strRasult & "','" & strHB_RESULT & "','" & strHIV_RESULT & "','" & dteDATE_HCT & "','" & strHCT & "','" & strThalassemia & "','" & dteD_UPDATE & "','" & vUSERID & "','2','" & dteDATE_HCT2 & "','" & strHCT2 & "','" & MySqlHelper.EscapeString(txtPROVIDER.Text) & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' The flag is set after the insert attempt even if it raised, so the next click takes
            ' the update path.
            tmpUpdate = True
        Else
            Try
                ' The update rewrites every editable column of the row matching tmpROWID and
                ' resets STATUS_AF to '2'.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_prenatal", "GRAVIDA = '" & strGRAVIDA & "',LMP = '" & strLMP & "', EDC = '" & strEDC & "',VDRL_RESULT = '" & strRasult & "' ,HIV_RESULT = '" & strHIV_RESULT & "' ,HB_RESULT = '" & strHB_RESULT & "', HIV_RESULT = '" & strHIV_RESULT & "',DATE_HCT = '" & dteDATE_HCT & "',HCT_RESULT = '" & strHCT & "',THALASSEMIA = '" & strThalassemia & "',USER_REC = '" & vUSERID & "',D_UPDATE = '" & dteD_UPDATE & "',STATUS_AF = '2',DATE_HCT2 = '" & dteDATE_HCT2 & "',HCT_RESULT2 = '" & strHCT2 & "',PROVIDER = '" & MySqlHelper.EscapeString(txtPROVIDER.Text) & "'", "ROWID = '" & tmpROWID & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try

        End If
        ' GroupBox2 is enabled only when a visit sequence sSEQ is present.
        If sSEQ <> "" Then
            GroupBox2.Enabled = True
        Else
            GroupBox2.Enabled = False
        End If
    End Sub
End Class
