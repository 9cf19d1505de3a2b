' Registers a patient visit in m_service_queue and refreshes the day's queue list. cmdAdd_Click
' validates the patient, derives a new SEQ and a per-day QNO from the current table maxima, and
' escapes all text with EscapeSqlText. It then inserts the queue row, plus an accident row under
' the same SEQ when that box is ticked, and runs UpdateLAB, ClearData and ShowData in that order.
' ShowData filters by status and clinic and passes the rows to DisplayData, which fills ListView1.
' The refer-in and accident dialogs return their results through shared variables that
' cmdAdd_Click reads at save time.
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports DPUruNet
Imports WebCam_Capture
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports ThaiNationalIDCard
Imports GemCard
Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    ' ########## มีการเพิ่มข้อมูลเพื่อตรวจสอบ LAB ############### '
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The checks run in order and the first failure ends the save: a missing PID, then
        ' unchecked rights, then the death label, then NHSO status 003.
        If txtPID.Text = "" Then
            MessageBox.Show("ไม่สามารถเพิ่มได้เนื่องจากยังไม่มีข้อมูลบุคคล!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            txtPID.Select() : Exit Sub
        ElseIf (lblINTYPE_NEW.Text.Replace("_", "") = "หลักประกันสุขภาพ" Or lblINTYPE_NEW.Text.Replace("_", "") = "กองทุนประกันสังคม") And lblMAIN.Text = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้ กรุณาตรวจสอบสิทธิก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            cmdRight.Focus() : Exit Sub
        ElseIf lblDeath.Visible = True Then
            MessageBox.Show("เสียชีวิตแล้ว ไม่สามารถรับบริการได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand) : Exit Sub
        ElseIf STATUS_NHSO.Text = "003" Then 'หรือเสียชีวิต
            MessageBox.Show("ไม่สามารถให้บริการได้ เนื่องจากเสียชีวิตหรือจำหน่ายแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Hand) : Exit Sub
        End If

        ' tt is the server time with its four-digit year lowered by 543. A value starting "2567"
        ' gives "2024" followed by the next ten characters. tt is later stored as D_UPDATE.
        Dim vSEQ As String = "" : Dim tt As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' MAX is taken over the whole table, not per year, so the counter part of SEQ is never
        ' reset when the year prefix changes.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(SEQ+0) AS SEQ", " m_service_queue", " ")
        If (IsDBNull(ds.Tables(0).Rows(0).Item("SEQ"))) Then
            ' On an empty table, the year is raised back by 543 and followed by a ten-digit
            ' counter of 1, giving e.g. "25670000000001".
            vSEQ = CDbl(tt.Substring(0, 4)) + 543 & "0000000001"
        Else
            ' The four-digit year prefix is dropped and the counter incremented. A maximum of
            ' "25670000000041" gives 41 + 1 = 42, which is re-padded to "25670000000042".
            vSEQ = CType(CLng(ds.Tables(0).Rows(0).Item("SEQ").ToString.Substring(4)) + 1, String)
            Dim ValueADD As String = CDbl(tt.Substring(0, 4)) + 543
            Dim varVNO As Long : varVNO = CLng(vSEQ) : vSEQ = ValueADD & varVNO.ToString("0000000000")
        End If
        ' The new SEQ is kept in the shared qSEQ while the save finishes; it is reset to empty at
        ' the end of this handler.
        qSEQ = vSEQ

        Dim vQNO As String = "" : Dim vDATE_SERV_SEARCH As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        ' The displayed service date is in a year 543 higher than the stored DATE_SERV, so
        ' "25670315" is searched as "20240315".
        vDATE_SERV_SEARCH = CDbl(vDATE_SERV_SEARCH.ToString.Substring(0, 4)) - 543 & vDATE_SERV_SEARCH.ToString.Substring(4, 4)
        ' QNO counts only rows of the same service date, so numbering restarts at 1 each day. A
        ' maximum of 17 gives 18.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(QNO+0) AS QNO", " m_service_queue", " WHERE DATE_SERV = '" & vDATE_SERV_SEARCH & "' ")
        If (IsDBNull(ds.Tables(0).Rows(0).Item("QNO"))) Then
            vQNO = "1"
        Else
            vQNO = CInt(ds.Tables(0).Rows(0).Item("QNO") + 1)
        End If

        Dim vPID, vHN, vTYPEINCODE As String
        vPID = EscapeSqlText(txtPID.Text) : vHN = EscapeSqlText(txtHN.Text) : vTYPEINCODE = EscapeSqlText(txtTYPEIN.Text)

        Dim vTYPEIN As String = ""
        If (CheckBox1.Checked = True) Then
            vTYPEIN = "1" 'ใบใหม่
        Else
            vTYPEIN = "0" 'ใบเก่า
        End If

        ' With refer-in unticked, the shared refer fields are blanked so values left from an
        ' earlier dialog are not saved.
        If chkREFERIN.Checked = False Then
            sREFERINHOSP = "" : sCAUSEIN = "" : sREFERNO = ""
        End If
        Dim vREFERINHOSP As String = EscapeSqlText(sREFERINHOSP)
        Dim vCAUSEIN As String = EscapeSqlText(sCAUSEIN)
        Dim vREFERNO As String = EscapeSqlText(sREFERNO)

        Dim vCHIEFCOMP, vBTEMP, vSBP, vDBP, vPR, vRR, vWEIGHT, vHEIGHT, vWAIST_CM, vHEADCIRCUM, vCLINIC, vSBP2, vDBP2 As String
        vCHIEFCOMP = EscapeSqlText(txtCHIEFCOMP.Text) : vBTEMP = EscapeSqlText(txtBTEMP.Text)
        vSBP = EscapeSqlText(txtSBP.Text) : vDBP = EscapeSqlText(txtDBP.Text)
        vPR = EscapeSqlText(txtPR.Text) : vRR = EscapeSqlText(txtRR.Text) : vWEIGHT = EscapeSqlText(txtWEIGHT.Text) : vHEIGHT = EscapeSqlText(txtHEIGHT.Text) : vWAIST_CM = EscapeSqlText(txtWAIST_CM.Text) : vHEADCIRCUM = EscapeSqlText(txtHEADCIRCUM.Text)
        vCLINIC = EscapeSqlText(txtCLINIC.Text) : vSBP2 = EscapeSqlText(txtSBP2.Text) : vDBP2 = EscapeSqlText(txtDBP2.Text)
        Dim vLOCATION As String = ""
        ' Each of the seven panel colours maps to a location code from 1 to 7; any other colour
        ' gives 0.
        If PanelPingpong.BackColor = Color.White Then
            vLOCATION = "1"
        ElseIf PanelPingpong.BackColor = Color.Lime Then
            vLOCATION = "2"
        ElseIf PanelPingpong.BackColor = Color.Green Then
            vLOCATION = "3"
        ElseIf PanelPingpong.BackColor = Color.Yellow Then
            vLOCATION = "4"
        ElseIf PanelPingpong.BackColor = Color.Orange Then
            vLOCATION = "5"
        ElseIf PanelPingpong.BackColor = Color.LightPink Then
            vLOCATION = "6"
        ElseIf PanelPingpong.BackColor = Color.Black Then
            vLOCATION = "7"
        Else
            vLOCATION = "0" 'ยังไม่กำหนด
        End If
        Dim vPROVIDER As String
        vPROVIDER = EscapeSqlText(txtPROVIDER.Text)

        ' Records the complaint text in the at_chiefcomp list unless it is already there.
        Call CheckAutoComplete("CHIEFCOMP", txtCHIEFCOMP.Text)

        ' The new row gets STATUS '0', which ShowData lists under the waiting filter.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_service_queue (SEQ,QNO,PID,HN,DATE_SERV,TIME_SERV,LOCATION,TYPEIN,REFERINHOSP,CAUSEIN,REFERNO,CHIEFCOMP,BTEMP,SBP,DBP,SBP2,DBP2,PR,RR,WEIGHT,HEIGHT,WAIST_CM,HEADCIRCUM,USER_REC,D_UPDATE,STATUS,CLINIC,PROVIDER)", "'" & vSEQ & "','" & vQNO & "','" & vPID & "','" & vHN & "','" & vDATE_SERV_SEARCH & "','" & vLOCATION & "','" & vTYPEIN & "','" & vTYPEINCODE & "','" & vREFERINHOSP & "','" & vCAUSEIN & "','" & vREFERNO & "','" & _
                                       vCHIEFCOMP & "','" & vBTEMP & "','" & vSBP & "','" & vDBP & "','" & vSBP2 & "','" & vDBP2 & "','" & vPR & "','" & vRR & "','" & vWEIGHT & "','" & vHEIGHT & "','" & vWAIST_CM & "','" & vHEADCIRCUM & "','" & vUSERID & "','" & tt & "','0','" & vCLINIC & "','" & vPROVIDER & "'")

        If chkACCIDENT.Checked = True Then
            ' The accident row stores the visit's SEQ in its QNO column, which ties it to the
            ' queue row just inserted.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_accident (HOSPCODE,QNO,PID,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,USER_REC,D_UPDATE,STATUS_AF)", "'" & EscapeSqlText(vHcode) & "','" & vSEQ & "','" & vPID & "','" & EscapeSqlText(acDATETIME_AE) & "','" & EscapeSqlText(acAETYPE) & "','" & EscapeSqlText(acAEPLACE) & "','" & EscapeSqlText(acTYPEIN_AE) & "','" & EscapeSqlText(acTRAFFIC) & "','" & EscapeSqlText(acVEHICLE) & "','" & EscapeSqlText(acALCOHOL) & "','" & EscapeSqlText(acNACROTIC_DRUG) & "','" & EscapeSqlText(acBELT) & "','" & EscapeSqlText(acHELMET) & "','" & EscapeSqlText(acAIRWAY) & "','" & EscapeSqlText(acSTOPBLEED) & "','" & EscapeSqlText(acSPLINT) & "','" & EscapeSqlText(acFLUID) & "','" & EscapeSqlText(acURGENCY) & "','" & EscapeSqlText(acCOMA_EYE) & "','" & _
                                            EscapeSqlText(acCOMA_SPEAK) & "','" & EscapeSqlText(acCOMA_MOVEMENT) & "','" & EscapeSqlText(vUSERID) & "','" & tt & "','0'")
        End If

        ' UpdateLAB runs before ClearData because ClearData resets the form. The list is then
        ' reloaded so the new row appears.
        Call UpdateLAB()

        Call ClearData() : Call ShowData()

        ' Focus returns to the search box chosen by vPSEARCH, ready for the next patient.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If
        qSEQ = ""

    End Sub

    ''' <summary>
    ''' Reloads the list for the displayed date and clinic. The selected option picks all rows,
    ''' served rows (STATUS 1) or waiting rows (STATUS 0 or 8). If no option is selected, the list
    ''' is left as it is.
    ''' </summary>
    Private Sub ShowData() 'ส่วนประกาศตัวแปร
        Dim vDate1 As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        vDate1 = CDbl(vDate1.ToString.Substring(0, 4)) - 543 & vDate1.ToString.Substring(4, 4)

        Dim ds As DataSet 'ส่วนแสดงค่าจากการค้นหา
        If optSeeAll.Checked = True Then
            ' A NULL clinic is compared as '00000'. Rows sort by QNOW first, NULL counting as 0,
            ' then by numeric QNO, newest first.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & vDate1 & "' AND IFNULL(CLINIC,'00000') = '" & EscapeSqlText(txtCLINIC.Text) & "'  ORDER BY IFNULL(QNOW,0) DESC,QNO+0 DESC ")
            If (ds.Tables(0).Rows.Count > 0) Then
                Call DisplayData(ds) : Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear() : Label30.Text = "จำนวน 0 คน"
            End If
        ElseIf optService.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & vDate1 & "' AND STATUS = '1'  AND IFNULL(CLINIC,'00000') = '" & EscapeSqlText(txtCLINIC.Text) & "'  ORDER BY IFNULL(QNOW,0) DESC,QNO+0 DESC ")
            If (ds.Tables(0).Rows.Count > 0) Then
                Call DisplayData(ds) : Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear() : Label30.Text = "จำนวน 0 คน"
            End If
        ElseIf optSeeWait.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_service_queue A JOIN m_person B ON(A.PID = B.PID)", " WHERE DATE_SERV = '" & vDate1 & "' AND (STATUS = '0' OR  STATUS = '8')  AND IFNULL(CLINIC,'00000') = '" & EscapeSqlText(txtCLINIC.Text) & "'  ORDER BY IFNULL(QNOW,0) DESC,QNO+0 DESC ")
            If (ds.Tables(0).Rows.Count > 0) Then
                Call DisplayData(ds) : Label30.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            Else
                ListView1.Items.Clear() : Label30.Text = "จำนวน 0 คน"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds one ListView row per record. The columns are the status icon, SEQ, QNO, full name, sex,
    ''' age, complaint, temperature, blood pressure, pulse, respiration and provider.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet) 'ส่วนประกาศตัวแปร
        Dim ro() As String = Nothing : Dim dataRow As DataRow : Dim Item As ListViewItem : Dim vPRENAME As String = "" : ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear() : ListView1.BeginUpdate()
            For c As Integer = 0 To ds.Tables(0).Rows.Count - 1 'ส่วนแสดงค่าจากการค้นหา
                dataRow = ds.Tables(0).Rows(c)

                ' The icon shows the status: 1 uses image 0, 0 uses image 1, and any other status
                ' uses image 2.
                If dataRow("STATUS") = "1" Then
                    Item = ListView1.Items.Add("", 0) '0,1,2,3,4,5,6
                ElseIf dataRow("STATUS") = "0" Then
                    Item = ListView1.Items.Add("", 1) '0,1,2,3,4,5,6
                Else
                    Item = ListView1.Items.Add("", 2) '0,1,2,3,4,5,6
                End If

                If dataRow("SEQ") <> "" Then
                    Item.SubItems.Add(dataRow("SEQ"))
                Else
                    Item.SubItems.Add("")
                End If
                If dataRow("QNO") <> "" Then
                    Item.SubItems.Add(dataRow("QNO"))
                Else
                    Item.SubItems.Add("")
                End If
                If Not IsDBNull(dataRow("PRENAME")) Then
                    ' The PRENAME code is turned into its title text by the lookup; NAME and LNAME
                    ' go through Decode before display.
                    vPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(CStr(dataRow("PRENAME")))
                End If
                Item.SubItems.Add(vPRENAME & Decode(CStr(dataRow("NAME"))) & " " & Decode(CStr(dataRow("LNAME"))))

                If dataRow("SEX") = "1" Then
                    Item.SubItems.Add("ชาย")
                Else
                    Item.SubItems.Add("หญิง")
                End If

                If IsDBNull(dataRow("BIRTH")) Then
                    Item.SubItems.Add("ไม่มีข้อมูล")
                    Item.SubItems.Add("")
                ElseIf dataRow("BIRTH") <> "" Then

                    ' BIRTH is stored with the lower year, so 543 is added before parsing.
                    ' "20100105" becomes "25530105".
                    Dim ts_Date As String = CDbl(dataRow("BIRTH").ToString.Substring(0, 4)) + 543 & dataRow("BIRTH").ToString.Substring(4, 4)
                    Dim dates As DateTime = DateTime.ParseExact(ts_Date, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(dates.ToString("dd/MM/yyyy")) = True Then
                        Dim bDay As DateTime = DateTime.ParseExact(ts_Date, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim Years As Integer = 0 : Dim Months As Integer = 0 : Dim Dayss As Integer = 0 : Dim strTextAge As String = Nothing
                        ' A birth date that is not before now shows a text saying the date is
                        ' invalid instead of an age.
                        If bDay < DateTime.Now Then 'เช็คว่าวันเกิดที่เลือกมา น้อยกว่า(เก่ากว่า) วันปัจจุบันหรือไม่?
                            Dim DifDates As System.TimeSpan = DateTime.Now - bDay
                            ' The elapsed ticks are read as a date counted from year 1, 1 January.
                            ' 400 days gives year 2, 5 February, which is shown as 1 year, 1 month
                            ' and 4 days.
                            Dim ts As DateTime = New DateTime(DifDates.Ticks)
                            Years = ts.Year - 1 'หาผลต่างอายุเป็นปี
                            Months = ts.Month - 1 'หาผลต่างอายุเป็นเดือน
                            Dayss = ts.Day - 1 'หาผลต่างอายุเป็นวัน
                            strTextAge = Years.ToString & " ปี " & Months.ToString & " เดือน " & Dayss.ToString & " วัน " 'ประกาศตัวแปร strTextAge มาเก็บค่าที่อายุที่แสดง
                        Else
                            strTextAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                        Item.SubItems.Add(strTextAge) 'แสดงวันเดือนปีเกิด    
                    Else
                        Item.SubItems.Add("")
                    End If
                Else
                    Item.SubItems.Add("")
                End If

                If dataRow("CHIEFCOMP") <> "" Then
                    Item.SubItems.Add(dataRow("CHIEFCOMP"))
                Else
                    Item.SubItems.Add("")
                End If
                If dataRow("BTEMP") <> "" Then
                    Item.SubItems.Add(dataRow("BTEMP"))
                Else
                    Item.SubItems.Add("")
                End If

                ' Blood pressure is shown as SBP/DBP only when both parts are present.
                If dataRow("SBP") <> "" And dataRow("DBP") <> "" Then
                    Item.SubItems.Add(dataRow("SBP") & "/" & dataRow("DBP"))
                Else
                    Item.SubItems.Add("")
                End If

                If dataRow("PR") <> "" Then
                    Item.SubItems.Add(dataRow("PR"))
                Else
                    Item.SubItems.Add("")
                End If
                If dataRow("RR") <> "" Then
                    Item.SubItems.Add(dataRow("RR"))
                Else
                    Item.SubItems.Add("")
                End If

                If dataRow("PROVIDER") <> "" Then
                    ' The stored provider code is shown as the provider's name from the lookup.
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(CStr(dataRow("PROVIDER"))))
                Else
                    Item.SubItems.Add("")
                End If

                ' Even-indexed rows get a MintCream background to shade alternate lines.
                If (Item.Index Mod 2 = 0) Then : Item.BackColor = Color.MintCream : End If
            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            ' Any failure while filling the list is shown in a message box titled Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
    ''' <summary>
    ''' The table name is built by prefixing "at_" to the lower-cased argument, so "CHIEFCOMP"
    ''' targets at_chiefcomp. Empty text is ignored, and text is inserted only when no row with
    ''' exactly that text exists.
    ''' </summary>
    Private Sub CheckAutoComplete(ByVal strTable As String, ByVal strTextBox As String)
        strTable = "at_" & strTable.ToLower
        If strTextBox <> "" Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA(strTable, "WHERE DATA_TEXT = '" & EscapeSqlText(strTextBox) & "'")
            If (ds.Tables(0).Rows.Count = 0) Then
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(strTable & "(DATA_TEXT)", "'" & EscapeSqlText(strTextBox) & "'")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Backslashes are doubled first and then single quotes, so the value fits inside a
    ''' single-quoted SQL literal: O'Neil becomes O''Neil. Nothing is returned unchanged.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' After the modal refer-in dialog closes, the shared sREFERIN decides the result. True ticks
    ''' refer-in, sets the type-in code to 3 in both the text box and the combo, and keeps the edit
    ''' button visible; False hides it.
    ''' </summary>
    Private Sub editRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editRefer.Click
        Dim nFormAdd As New frmRerferIn 'Add in
        nFormAdd.ShowDialog()

        If sREFERIN = True Then
            chkREFERIN.Checked = True : txtTYPEIN.Text = "3" : cboTYPEIN.SelectedValue = "3"
            editRefer.Visible = True
        ElseIf sREFERIN = False Then
            chkREFERIN.Checked = False
            editRefer.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' After the modal accident dialog closes, the shared acACCIDENT sets the accident tick box and
    ''' whether the edit button stays visible. The ac* values it leaves behind are what cmdAdd_Click
    ''' saves.
    ''' </summary>
    Private Sub editAccident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles editAccident.Click
        Dim nFormAdd As New frmAccident 'Add in
        nFormAdd.ShowDialog()

        If acACCIDENT = True Then
            chkACCIDENT.Checked = True : editAccident.Visible = True
        ElseIf acACCIDENT = False Then
            chkACCIDENT.Checked = False
            editAccident.Visible = False
        End If
    End Sub

End Class
