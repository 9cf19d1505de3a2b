' Builds a one-row table of nineteen string fields describing the current case and shows it
' through frmReportView with the rpt506.rdlc local report. The data comes from the form's labels
' and text boxes and from the patient's m_person record. A second handler, for the address check
' box, loads the patient's stored address of type 2 into the address text boxes. It then rebinds
' the CHANGWAT, AMPHUR and TAMBON combo boxes from lookup tables. Both handlers rely on form-level
' state: pPID selects the patient, dsRpt and CurrentReportDataSource carry the report data, and
' the h-prefixed fields keep the loaded address.
Imports Microsoft.Reporting.WinForms

Partial Public Class frmSurveilance
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills FIELD1 to FIELD19 of a single row in order, then hands the table to the report viewer.
    ''' If no m_person row matches pPID, the row is still added and shown, with only FIELD1 and
    ''' FIELD2 set.
    ''' </summary>
    Private Sub cmdPrintDrug_Click(sender As Object, e As System.EventArgs) Handles cmdPrintDrug.Click
        Dim DiagGroup As String = ""
        Dim Field() As String = Nothing

        Dim dt As New DataTable
        Dim Row As DataRow

        dt.Clear()
        ' Every column is a string, so the report receives preformatted text. Labels and values
        ' inside one field are separated by vbCrLf.
        Dim dc1 As DataColumn = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim dc2 As DataColumn = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim dc3 As DataColumn = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim dc4 As DataColumn = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        Dim dc5 As DataColumn = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        Dim dc6 As DataColumn = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim dc7 As DataColumn = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim dc8 As DataColumn = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim dc9 As DataColumn = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim dc10 As DataColumn = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        Dim dc11 As DataColumn = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        Dim dc12 As DataColumn = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        Dim dc13 As DataColumn = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        Dim dc14 As DataColumn = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        Dim dc15 As DataColumn = New DataColumn("FIELD15", System.Type.GetType("System.String"))
        Dim dc16 As DataColumn = New DataColumn("FIELD16", System.Type.GetType("System.String"))
        Dim dc17 As DataColumn = New DataColumn("FIELD17", System.Type.GetType("System.String"))
        Dim dc18 As DataColumn = New DataColumn("FIELD18", System.Type.GetType("System.String"))
        Dim dc19 As DataColumn = New DataColumn("FIELD19", System.Type.GetType("System.String"))


        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)
        dt.Columns.Add(dc14)
        dt.Columns.Add(dc15)
        dt.Columns.Add(dc16)
        dt.Columns.Add(dc17)
        dt.Columns.Add(dc18)
        dt.Columns.Add(dc19)

        Dim p_sext As String = ""
        Dim p_age_year As String = ""

        ' dsRpt is shared by the form; clearing it first makes this table Tables(0), which is what
        ' the report data source reads below.
        dsRpt.Tables.Clear()

        Row = dt.NewRow
        Row("FIELD1") = "เลขที่ E0 ของตำบล " & lblE0.Text & vbCrLf & _
                        "เลขที่ E1 ของตำบล " & lblE1.Text

        Row("FIELD2") = "ชื่อโรค : " & lblDIAGCODE_DESC.Text & vbCrLf & _
                        "รหัสโรค : " & lblDIAGCODE.Text & " (" & lblCODE506.Text & ")"

        ' The person row supplies name, birth date, sex, marital status, race, religion,
        ' occupation, HN and TYPEAREA. Each value is read from Rows(0) only.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_person", " WHERE PID = '" & pPID & "' ")
        If (ds.Tables(0).Rows.Count > 0) Then
            Dim pPrename As String = ""
            Dim pFirstname As String = ""
            Dim pLastname As String = ""
            Dim pBirth As String = ""
            Dim pBirthdate As String = ""

            ' PRENAME holds a code that SELECT_NAME_PRENAME turns into display text, which is
            ' written directly in front of the first name.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                pPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(0).Item("PRENAME").ToString)
            Else
                pPrename = ""
            End If

            ' NAME and LNAME are stored encoded. When decoding throws, the name part is left empty
            ' instead of stopping the report.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                Try
                    pFirstname = ModEnCrypt.Decode(CStr(ds.Tables(0).Rows(0).Item("NAME"))).ToString
                Catch ex As Exception
                    pFirstname = ""
                End Try
            Else
                pFirstname = ""
            End If

            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                Try
                    pLastname = ModEnCrypt.Decode(CStr(ds.Tables(0).Rows(0).Item("LNAME"))).ToString
                Catch ex As Exception
                    pLastname = CStr(ds.Tables(0).Rows(0).Item("LNAME"))
                    pLastname = ""
                End Try
            Else
                pLastname = ""
            End If

            ' BIRTH is expected as yyyyMMdd text, at least eight characters. An empty or null
            ' value leaves pBirth and pBirthdate empty.
            If (Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) AndAlso ds.Tables(0).Rows(0).Item("BIRTH") <> "") Then
                ' The year gets the 543-year offset of the Thai Buddhist calendar before parsing
                ' with the current culture, e.g. 19900515 becomes 25330515. The rest of the method
                ' relies on the current culture's calendar reading that year back.
                pBirth = CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim dt_birthdate As Date = Date.ParseExact(pBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                pBirthdate = dt_birthdate.ToString("d MMMM yyyy")
            End If

            ' FIELD3 packs name, birth date and HN on one line with fixed runs of spaces for
            ' layout, and the parent's name on a second line.
            Row("FIELD3") = "ชื่อผู้ป่วย  " & pPrename & pFirstname & "  " & pLastname & _
                "                วันเดือนปีเกิด    " & pBirthdate & _
                "               เลขที่ HN    " & ds.Tables(0).Rows(0).Item("HN") & vbCrLf & _
                "ชื่อผู้ปกครอง  " & ClsBusiness.Lc_Business.SELECT_NAME_PARENT(pPID)

            ' SEX codes are replaced as text, so "1" becomes the male label and "2" the female
            ' label; any other value passes through unchanged.
            Row("FIELD4") = "เพศ" & vbCrLf & ds.Tables(0).Rows(0).Item("SEX").Replace("1", "ชาย").Replace("2", "หญิง")

            Dim strAge As String = Nothing
            Dim dt_birth As Date
            ' dt_birth is only parsed when a birth value exists; otherwise it stays at its default
            ' and the check below short-circuits on pBirth.
            If pBirth <> "" Then
                dt_birth = Date.ParseExact(pBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            End If
            ' Age is measured up to the save date in lblDATE_SAVE. The save date is round-tripped
            ' through yyyyMMdd so that its time of day is dropped.
            If pBirth <> "" AndAlso ModEnCrypt.CheckDate(dt_birth.ToString("dd/MM/yyyy")) Then
                Dim d_birth As Date = System.DateTime.ParseExact(pBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                Dim d_save As Date = CStr(lblDATE_SAVE.Text)
                Dim d_save_st As String = d_save.ToString("yyyyMMdd")
                Dim dt_save As Date = System.DateTime.ParseExact(d_save_st, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                Dim age_year As Integer = 0
                Dim age_month As Integer = 0
                Dim age_day As Integer = 0
                ' A birth date on or after the save date gives the invalid-birth-date text instead
                ' of an age.
                If (d_birth < dt_save) Then
                    Dim ts As TimeSpan = dt_save - d_birth
                    ' The day span becomes ticks from 1 Jan of year 1, so the year, month and day
                    ' each minus one give the age. For example, 365 days gives 0002-01-01, read as
                    ' 1 year 0 months 0 days.
                    Dim d As DateTime = New DateTime(ts.Ticks)
                    age_year = d.Year - 1
                    age_month = d.Month - 1
                    age_day = d.Day - 1
                    strAge = age_year.ToString & "  ปี " & age_month.ToString & "  เดือน " & age_day.ToString & "  วัน "
                Else
                    strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                strAge = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
            Row("FIELD5") = "อายุ" & vbCrLf & strAge

            Dim p_mstatus As String = ""
            ' MSTATUS codes 1 to 6 and 9 map to fixed Thai labels; any other code leaves FIELD6
            ' with only its heading.
            If ds.Tables(0).Rows(0).Item("MSTATUS") = "1" Then
                p_mstatus = "โสด"
            ElseIf ds.Tables(0).Rows(0).Item("MSTATUS") = "2" Then
                p_mstatus = "คู่"
            ElseIf ds.Tables(0).Rows(0).Item("MSTATUS") = "3" Then
                p_mstatus = "ม่าย"
            ElseIf ds.Tables(0).Rows(0).Item("MSTATUS") = "4" Then
                p_mstatus = "หย่า"
            ElseIf ds.Tables(0).Rows(0).Item("MSTATUS") = "5" Then
                p_mstatus = "แยก"
            ElseIf ds.Tables(0).Rows(0).Item("MSTATUS") = "6" Then
                p_mstatus = "สมณะ"
            ElseIf ds.Tables(0).Rows(0).Item("MSTATUS") = "9" Then
                p_mstatus = "ไม่ทราบ"
            Else
                p_mstatus = ""
            End If
            Row("FIELD6") = "สถานะสมรส" & vbCrLf & p_mstatus

            ' RACE, RELIGION and OCCUPATION_OLD codes are resolved to names through the business
            ' lookups; CStr requires these columns to be non-null.
            Row("FIELD7") = "เชื้อชาติ" & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_NATION(CStr(ds.Tables(0).Rows(0).Item("RACE")))
            Row("FIELD8") = "ศาสนา" & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_RELIGION(CStr(ds.Tables(0).Rows(0).Item("RELIGION")))
            Row("FIELD9") = "อาชีพ" & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_OCCUPATION_OLD(CStr(ds.Tables(0).Rows(0).Item("OCCUPATION_OLD")))

            ' The village number goes through CInt so leading zeros are dropped, e.g. "05" prints
            ' as "5". The names come from the combo boxes' displayed text.
            Row("FIELD10") = "ที่อยู่ขณะเริ่มมีอาการป่วย : บ้านเลขที่ " & txtHOUSE.Text & "   หมู่ที่ " & CInt(txtVILLAGE.Text).ToString("0") & " แขวง/ตำบล " & cboTAMBON.Text & vbCrLf & _
                " เขต/อำเภอ " & cboAMPHUR.Text & " จังหวัด " & cboCHANGWAT.Text

            Row("FIELD11") = "ที่อยู่ที่สามารถติดต่อได้ : บ้านเลขที่ " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(pPID)

            ' The day is taken from the first two characters of the dd/MM/yyyy text, e.g.
            ' "05/03/2560" prints day 5. The month name and year come from CDate under the current
            ' culture.
            Row("FIELD12") = "วันที่    " & CInt(txtILLDATE.Text.Substring(0, 2)).ToString("0") & vbCrLf & "เดือน " & CDate(txtILLDATE.Text).ToString("MMMM") & vbCrLf & "ปี     " & CDate(txtILLDATE.Text).ToString("yyyy")
            Row("FIELD13") = "วันที่    " & CInt(lblDATE_SAVE.Text.Substring(0, 2)).ToString("0") & vbCrLf & "เดือน " & CDate(lblDATE_SAVE.Text).ToString("MMMM") & vbCrLf & "ปี      " & CDate(lblDATE_SAVE.Text).ToString("yyyy")

            Dim ptstatus As String = ""

            ' PTSTATUS codes 1, 2, 3 and 9 map to labels; any other entry leaves FIELD14 empty.
            If txtPTSTATUS.Text = "1" Then
                ptstatus = "หาย"
            ElseIf txtPTSTATUS.Text = "2" Then
                ptstatus = "ตาย"
            ElseIf txtPTSTATUS.Text = "3" Then
                ptstatus = "ยังรักษาอยู่"
            ElseIf txtPTSTATUS.Text = "9" Then
                ptstatus = "ไม่ทราบ"
            End If
            Row("FIELD14") = ptstatus

            ' Removing the mask characters turns an untouched date box into an empty string, so
            ' FIELD15 stays unset when no death date was entered.
            If txtDATE_DEATH.Text.Replace("/", "").Replace("_", "") <> "" Then
                Row("FIELD15") = "วันที่ " & CInt(txtDATE_DEATH.Text.Substring(0, 2)).ToString("0") & vbCrLf & "เดือน " & CDate(txtDATE_DEATH.Text).ToString("MMMM") & vbCrLf & "ปี " & CDate(txtDATE_DEATH.Text).ToString("yyyy")
            End If

            ' FIELD16 holds the provider name in parentheses, and FIELD17 holds the name of the
            ' unit looked up from vHcode.
            Row("FIELD16") = "(" & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text) & ")"

            Row("FIELD17") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode)

            Row("FIELD18") = CDate(lblUpdate.Text).ToString("d MMM yyyy ")

            Dim Address_Txt As String = ""

            ' A TYPEAREA of "4" selects the outside-responsibility-area sentence; every other
            ' value, including empty, selects the inside-area sentence.
            If ds.Tables(0).Rows(0).Item("TYPEAREA") = "4" Then
                Address_Txt = "ผู้รับบริการเป็นคนนอกเขตรับผิดชอบของหน่วยบริการนี้"
            Else
                Address_Txt = "ผู้รับบริการเป็นคนในเขตรับผิดชอบของหน่วยบริการนี้"
            End If

            Row("FIELD19") = "1. วันที่รับบริการ(บันทึกข้อมูล) " & CDate(lblDATE_SAVE.Text).ToString("d MMMM yyyy") & vbCrLf & _
                "2. " & Address_Txt
        End If

        ' The row is added after the If block, so it is added whether or not the person lookup
        ' found a record.
        dt.Rows.Add(Row)
        dsRpt.Tables.Add(dt)

        Dim ReportViewer3 As New frmReportView

        Dim spram As New ReportParameter("RateId")

        ' The report definition is loaded from the Reports folder beside the executable.
        ReportViewer3.ReportViewer1.LocalReport.ReportPath = System.Windows.Forms.Application.StartupPath & "\Reports\rpt506.rdlc"

        ReportViewer3.ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer3.ReportViewer1.LocalReport.EnableExternalImages = True

        ' The data source name has to match the dataset name declared inside the RDLC file, or the
        ' report cannot bind its fields.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ReportViewer3.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1" the report is fully prepared but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            ReportViewer3.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Reacts to the address check box. Whether it was just ticked or unticked, the other two
    ''' address check boxes are unticked and the address text boxes are emptied before anything is
    ''' loaded.
    ''' </summary>
    Private Sub chkAddeess1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkAddeess1.Click
        chkHome.Checked = False
        chkAddeess2.Checked = False
        txtHOUSE.Text = ""
        txtVILLAGE.Text = ""
        txtTAMBON.Text = ""
        txtAMPUR.Text = ""
        txtCHANGWAT.Text = ""
        txtHOUSE.Select()
        ' Only the address row with ADDRESSTYPE '2' for pPID is read. Each non-null column is
        ' copied to its text box and to the matching h-prefixed field.
        If chkAddeess1.Checked = True Then
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("HOUSENO,VILLAGE,TAMBON,AMPUR,CHANGWAT", "m_address", " WHERE PID = '" & pPID & "' AND  ADDRESSTYPE = '2' ")
            If (ds.Tables(0).Rows.Count > 0) Then
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("HOUSENO")) Then
                    txtHOUSE.Text = ds.Tables(0).Rows(0).Item("HOUSENO").ToString
                    hHOUSE = txtHOUSE.Text
                Else
                    txtHOUSE.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("VILLAGE")) Then
                    txtVILLAGE.Text = ds.Tables(0).Rows(0).Item("VILLAGE").ToString
                    ' hVILLAGE keeps the village number without leading zeros, e.g. "03" is stored
                    ' as "3", while the text box keeps the stored text.
                    Dim pVill As Integer = CInt(txtVILLAGE.Text)
                    hVILLAGE = pVill.ToString("#0")
                Else
                    txtVILLAGE.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("TAMBON")) Then
                    txtTAMBON.Text = ds.Tables(0).Rows(0).Item("TAMBON").ToString
                    hTAMBON = txtTAMBON.Text
                    ' Assigning SelectedValue here selects within whatever list the combo already
                    ' holds; the rebinding below reselects after loading the filtered lists.
                    cboTAMBON.SelectedValue = txtTAMBON.Text
                Else
                    txtTAMBON.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("AMPUR")) Then
                    txtAMPUR.Text = ds.Tables(0).Rows(0).Item("AMPUR").ToString
                    hAMPUR = txtAMPUR.Text
                    cboAMPHUR.SelectedValue = txtAMPUR.Text
                Else
                    txtAMPUR.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("CHANGWAT")) Then
                    txtCHANGWAT.Text = ds.Tables(0).Rows(0).Item("CHANGWAT").ToString
                    hCHANGWAT = txtCHANGWAT.Text
                    cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
                Else
                    txtCHANGWAT.Text = ""
                End If
            End If

            ' The combos are rebound in order CHANGWAT, AMPHUR, TAMBON because each lookup filters
            ' by the codes chosen before it. Text consisting only of mask underscores counts as
            ' empty.
            If txtCHANGWAT.Text.Replace("_", "") <> "" Then
                Dim ds_Changwat As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", _
                                                                                      "l_catm", _
                                                                                      "GROUP BY PROVINCE_ID,PROVINCE_NAME ")
                If (ds.Tables(0).Rows.Count > 0) Then

                    With cboCHANGWAT
                        .DataSource = ds_Changwat.Tables(0)
                        .DisplayMember = "PROVINCE_NAME"             '--- ชื่อฟิลด์ที่ใช้แสดง
                        .ValueMember = "PROVINCE_ID"               '--- ชื่อฟิลด์ที่ใช้บันทึก
                        .SelectedValue = txtCHANGWAT.Text
                    End With
                End If

            End If

            ' The AMPHUR list is limited to the loaded CHANGWAT code, and TAMBON to both CHANGWAT
            ' and AMPHUR codes from l_cat.
            If txtAMPUR.Text.Replace("_", "") <> "" Then
                Dim Ds_Amphur As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", _
                                                                                    "l_catm ", _
                                                                                    "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' " & _
                                                                                    " GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If (ds.Tables(0).Rows.Count > 0) Then

                    With cboAMPHUR
                        .DataSource = Ds_Amphur.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"            '--- ชื่อฟิลด์ที่ใช้แสดง
                        .ValueMember = "AMPHUR_ID"               '--- ชื่อฟิลด์ที่ใช้บันทึก
                        .SelectedValue = txtAMPUR.Text
                    End With
                Else
                    cboAMPHUR.DataSource = Nothing
                    cboAMPHUR.Items.Clear()
                End If

            End If

            If txtTAMBON.Text.Replace("_", "") <> "" Then
                Dim ds_Tambon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", _
                                                                                     "l_cat", _
                                                                                    "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' " & _
                                                                                     "AND AMPHUR_ID = '" & txtAMPUR.Text & "' " & _
                                                                                     "GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If (ds.Tables(0).Rows.Count > 0) Then

                    With cboTAMBON
                        .DataSource = ds_Tambon.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"             '--- ชื่อฟิลด์ที่ใช้แสดง
                        .ValueMember = "TAMBOL_ID"               '--- ชื่อฟิลด์ที่ใช้บันทึก
                        .SelectedValue = txtTAMBON.Text
                    End With
                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
            End If
            ' After a successful load, focus moves on to the patient status box; when the box is
            ' unticked, focus returns to the house number box.
            txtPTSTATUS.Select()
        Else

            ' Unticking also clears the coordinates, which are left untouched when the box is
            ' ticked.
            txtHOUSE.Text = ""
            txtVILLAGE.Text = ""
            txtTAMBON.Text = ""
            txtAMPUR.Text = ""
            txtCHANGWAT.Text = ""
            txtLATITUDE.Text = Nothing
            txtLONGITUDE.Text = Nothing
            txtHOUSE.Select()
        End If
        ' CheckData runs after either branch so that checks based on the address fields see the
        ' new values.
        CheckData()

    End Sub
End Class
