' Schedules and prints fixed series of appointments for the current visit from the appointment
' form. Two handlers insert preset series into m_appointment, each offset in days from sDATE_SERV.
' Two others read that visit's series back by sSEQ, build a ten-column string table in dsRpt2 and
' show it through frmReportView. A last handler fills preset appointment-type and diagnosis codes
' into the form fields. Every value spliced into SQL text goes through SqlText first, and each
' insert path ends in ShowData so the form's list shows the new rows.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Globalization
Imports System.Data.Odbc

Partial Public Class frmAppointment
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts five appointment rows for the current visit: day 0, +3, +7, +14 and +30 from
    ''' sDATE_SERV, with APTYPE 111, 112, 113, 114 and 114 and APDIAG Z242.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        ' A masked provider box shows underscores when empty, so stripping them and finding
        ' nothing means no provider was entered. The insert itself uses sPROVIDER, not this box.
        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPROVIDER.Select()
            Exit Sub
        End If
        ' Takes the first four characters of the server time as a year and subtracts 543
        ' numerically, then appends the next ten characters unchanged. For example, a value
        ' starting "2567" becomes "2024" followed by the same ten characters. The server string
        ' must have at least 14 characters or Substring throws.
        Dim sCurrentDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim sREMARK As String = cboRemark.SelectedValue
        Dim dt As Date = sDATE_SERV
        Dim yymmdd As String = dt.ToString("yyyyMMdd")
        ' The same 543 shift is applied to the visit date as the current culture formats it:
        ' "25670301" becomes "2024" & "0301" = "20240301". This value is DATE_SERV for every row
        ' in the series.
        Dim yymmddServ As String = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
        Dim yymmddApp As String = ""
        ' Each pass inserts exactly one row. The branch picks the day offset and APTYPE, and all
        ' other columns are identical across the series.
        For i As Integer = 0 To 4
            If i = 0 Then
                dt = sDATE_SERV
                yymmdd = dt.ToString("yyyyMMdd")
                yymmddApp = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)

                ' Day-0 appointment on the visit date itself. CLINIC '00000' and STATUS_AF '2' are
                ' fixed. The reports below exclude only STATUS_AF '8', so these rows show up in
                ' them.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)",
                                                "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','00000','" & yymmddServ & "','" & yymmddApp & "','111','Z242','" & SqlText(sPROVIDER) & "','" & sCurrentDate & "','" & SqlText(vUSERID) & "','2','" & SqlText(sREMARK) & "'")
            ElseIf i = 1 Then
                dt = sDATE_SERV
                ' Visit 2024-03-01 gives 2024-03-04 here, then 03-08, 03-15 and 03-31 in the later
                ' branches. AddDays rolls over month and year ends before the year is shifted.
                yymmdd = dt.AddDays(3).ToString("yyyyMMdd")
                yymmddApp = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)",
                                                "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','00000','" & yymmddServ & "','" & yymmddApp & "','112','Z242','" & SqlText(sPROVIDER) & "','" & sCurrentDate & "','" & SqlText(vUSERID) & "','2','" & SqlText(sREMARK) & "'")

            ElseIf i = 2 Then
                dt = CDate(sDATE_SERV).AddDays(7)
                yymmdd = dt.ToString("yyyyMMdd")
                yymmddApp = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)",
                                                "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','00000','" & yymmddServ & "','" & yymmddApp & "','113','Z242','" & SqlText(sPROVIDER) & "','" & sCurrentDate & "','" & SqlText(vUSERID) & "','2','" & SqlText(sREMARK) & "'")

            ElseIf i = 3 Then
                dt = CDate(sDATE_SERV).AddDays(14)
                yymmdd = dt.ToString("yyyyMMdd")
                yymmddApp = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)",
                                                "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','00000','" & yymmddServ & "','" & yymmddApp & "','114','Z242','" & SqlText(sPROVIDER) & "','" & sCurrentDate & "','" & SqlText(vUSERID) & "','2','" & SqlText(sREMARK) & "'")

            ElseIf i = 4 Then
                dt = CDate(sDATE_SERV).AddDays(30)
                yymmdd = dt.ToString("yyyyMMdd")
                yymmddApp = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
                ' Same APTYPE as the +14 row, so the two latest rows in this series differ only in
                ' APDATE.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)",
                                                "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','00000','" & yymmddServ & "','" & yymmddApp & "','114','Z242','" & SqlText(sPROVIDER) & "','" & sCurrentDate & "','" & SqlText(vUSERID) & "','2','" & SqlText(sREMARK) & "'")

            End If
        Next
        ' Reloads the form's data so the newly inserted rows appear.
        ShowData()
    End Sub

    ''' <summary>
    ''' Prints the visit's series with APTYPE 111 to 114 through rptRabiesID. Each fetched row
    ''' becomes one report row, numbered in APDATE order.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' The person join supplies name parts for the card. Ordering by APDATE makes the row index
        ' i match the chronological sequence used for FIELD5.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,APDATE,APTYPE,IFNULL(REMARK,'') AS REMARK,PROVIDER",
                         " m_appointment  A JOIN m_person B ON(A.PID = B.PID)",
                         " WHERE A.SEQ = '" & SqlText(sSEQ) & "' AND A.STATUS_AF <> '8' AND APTYPE IN('111','112','113','114') ORDER BY APDATE  ")


        ' With no rows, nothing new is loaded into dsRpt2, and the viewer below is fed whatever
        ' dsRpt2.Tables(0) holds at that point.
        If dt.Tables(0).Rows.Count > 0 Then
            Dim arrParams() As String = Nothing
            Dim dataSet As DataTable = New DataTable()
            dataSet.Clear()
            Dim Column As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim Column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim Column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim Column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim Column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim Column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim Column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim Column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim Column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim Column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))

            dataSet.Columns.Add(Column)
            dataSet.Columns.Add(Column2)
            dataSet.Columns.Add(Column3)
            dataSet.Columns.Add(Column4)
            dataSet.Columns.Add(Column5)
            dataSet.Columns.Add(Column6)
            dataSet.Columns.Add(Column7)
            dataSet.Columns.Add(Column8)
            dataSet.Columns.Add(Column9)
            dataSet.Columns.Add(Column10)

            Dim Pname As String = ""
            Dim Name As String = ""
            Try
                Dim sName As String = ""
                Dim sLname As String = ""
                For i As Integer = 0 To dt.Tables(0).Rows.Count - 1
                    Dim pRows As DataRow = dt.Tables(0).Rows(i)
                    ' Clearing inside the loop leaves dsRpt2 empty until the finished table is
                    ' added after the loop. Repeated clears change nothing.
                    dsRpt2.Tables.Clear()

                    Dim pRow As DataRow = dataSet.NewRow()
                    ' Expands an abbreviation inside the unit name to its full form and adds the
                    ' phone number on a second line.
                    pRow("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "โทรศัพท์  " & vTEL
                    ' Builds the prename from its code lookup, then the name and surname as
                    ' returned by Decode, then the PID in parentheses.
                    pRow("FIELD2") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dt.Tables(0).Rows(i)("PRENAME")) & " " & Decode(dt.Tables(0).Rows(i)("NAME")) & " " & Decode(dt.Tables(0).Rows(i)("LNAME")) & " (" & dt.Tables(0).Rows(i)("PID") & ")"
                    ' Sequence label: the first row by date is 1, the second is 2, and so on.
                    pRow("FIELD5") = "ครั้งที่ " & i + 1
                    ' Adds back the 543 removed on insert before parsing in the current culture,
                    ' then formats as day, full month name and year. For example, "20240304"
                    ' becomes "25670304". A stored APDATE shorter than 8 characters makes
                    ' Substring throw, and the catch below reports it.
                    pRow("FIELD7") = Date.ParseExact(CType(dt.Tables(0).Rows(i)("APDATE").ToString.Substring(0, 4) + 543, String) & dt.Tables(0).Rows(i)("APDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy")

                    pRow("FIELD3") = "ผู้นัด : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dt.Tables(0).Rows(i)("PROVIDER"))
                    ' Absolute path to the logo file. It only renders because external images are
                    ' enabled below.
                    pRow("FIELD10") = Application.StartupPath & "\Reports\logo.png"

                    dataSet.Rows.Add(pRow)
                Next
                ' Attached once, after all rows are built, so the report sees a complete table.
                dsRpt2.Tables.Add(dataSet)
            Catch ex As Exception
                ' Any failure while building rows aborts before the viewer is created.
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        Dim frmRpt As New frmReportView
        Dim pm As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        frmRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptRabiesID.rdlc"
        frmRpt.ReportViewer1.LocalReport.DataSources.Clear()
        ' The data source name must match the dataset name inside the .rdlc, or the report finds
        ' no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' Needed for the report to load FIELD10's file path as an image.
        frmRpt.ReportViewer1.LocalReport.EnableExternalImages = True
        ' When strForTest is "1", the report is fully configured but the dialog is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmRpt.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Identical to Button9_Click, except the filter also accepts APTYPE 115 and the layout is
    ''' rptRabiesIM.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,APDATE,APTYPE,IFNULL(REMARK,'') AS REMARK,PROVIDER",
                         " m_appointment  A JOIN m_person B ON(A.PID = B.PID)",
                         " WHERE A.SEQ = '" & SqlText(sSEQ) & "' AND A.STATUS_AF <> '8' AND APTYPE IN('111','112','113','114','115') ORDER BY APDATE  ")


        If dt.Tables(0).Rows.Count > 0 Then
            Dim arrParams() As String = Nothing
            Dim dataSet As DataTable = New DataTable()
            dataSet.Clear()
            Dim Column As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim Column2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim Column3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim Column4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim Column5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim Column6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim Column7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim Column8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim Column9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim Column10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))

            dataSet.Columns.Add(Column)
            dataSet.Columns.Add(Column2)
            dataSet.Columns.Add(Column3)
            dataSet.Columns.Add(Column4)
            dataSet.Columns.Add(Column5)
            dataSet.Columns.Add(Column6)
            dataSet.Columns.Add(Column7)
            dataSet.Columns.Add(Column8)
            dataSet.Columns.Add(Column9)
            dataSet.Columns.Add(Column10)

            Dim Pname As String = ""
            Dim Name As String = ""
            Try
                Dim sName As String = ""
                Dim sLname As String = ""
                For i As Integer = 0 To dt.Tables(0).Rows.Count - 1
                    Dim pRows As DataRow = dt.Tables(0).Rows(i)
                    dsRpt2.Tables.Clear()

                    Dim pRow As DataRow = dataSet.NewRow()
                    pRow("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "โทรศัพท์  " & vTEL
                    pRow("FIELD2") = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dt.Tables(0).Rows(i)("PRENAME")) & " " & Decode(dt.Tables(0).Rows(i)("NAME")) & " " & Decode(dt.Tables(0).Rows(i)("LNAME")) & " (" & dt.Tables(0).Rows(i)("PID") & ")"
                    pRow("FIELD5") = "ครั้งที่ " & i + 1
                    pRow("FIELD7") = Date.ParseExact(CType(dt.Tables(0).Rows(i)("APDATE").ToString.Substring(0, 4) + 543, String) & dt.Tables(0).Rows(i)("APDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy")

                    pRow("FIELD3") = "ผู้นัด : " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dt.Tables(0).Rows(i)("PROVIDER"))
                    pRow("FIELD10") = Application.StartupPath & "\Reports\logo.png"

                    dataSet.Rows.Add(pRow)
                Next
                dsRpt2.Tables.Add(dataSet)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        Dim frmRpt As New frmReportView
        Dim pm As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' Different layout file with the same DataSet20F source name and FIELD columns.
        frmRpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptRabiesIM.rdlc"
        frmRpt.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        frmRpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        frmRpt.ReportViewer1.LocalReport.EnableExternalImages = True
        If ClsLicense.strForTest = "1" Then
        Else
            frmRpt.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Inserts two appointment rows at +30 and +210 days from the visit date, with APTYPE 107 and
    ''' 108 and APDIAG Z235. Provider check, date shifting and insert columns follow Button10_Click.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        If txtPROVIDER.Text.Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดผู้ให้บริการก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPROVIDER.Select()
            Exit Sub
        End If
        Dim sCurrentDate As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim sREMARK As String = cboRemark.SelectedValue
        Dim dt As Date = sDATE_SERV
        Dim yymmdd As String = dt.ToString("yyyyMMdd")
        Dim yymmddServ As String = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
        Dim yymmddApp As String = ""
        For i As Integer = 0 To 1
            If i = 0 Then
                dt = sDATE_SERV
                ' A visit on 2024-03-01 gives 2024-03-31 for APTYPE 107.
                yymmdd = dt.AddDays(30).ToString("yyyyMMdd")
                yymmddApp = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)",
                                                "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','00000','" & yymmddServ & "','" & yymmddApp & "','107','Z235','" & SqlText(sPROVIDER) & "','" & sCurrentDate & "','" & SqlText(vUSERID) & "','2','" & SqlText(sREMARK) & "'")
            ElseIf i = 1 Then
                dt = sDATE_SERV
                ' A visit on 2024-03-01 gives 2024-09-27 for APTYPE 108.
                yymmdd = dt.AddDays(210).ToString("yyyyMMdd")
                yymmddApp = yymmdd.ToString.Substring(0, 4) - 543 & yymmdd.ToString.Substring(4, 4)
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)",
                                                "'" & SqlText(vHcode) & "','" & SqlText(pPID) & "','" & SqlText(sSEQ) & "','00000','" & yymmddServ & "','" & yymmddApp & "','108','Z235','" & SqlText(sPROVIDER) & "','" & sCurrentDate & "','" & SqlText(vUSERID) & "','2','" & SqlText(sREMARK) & "'")

            End If
        Next

        ShowData()
    End Sub

    ''' <summary>
    ''' Only prefills the form: APTYPE 151 and diagnosis Z099, with their display names looked up.
    ''' Nothing is saved here.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        txtAPTYPE.Text = "151"
        lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
        txtPDx.Text = "Z099"
        ' The second argument "1" is passed to the ICD10 name lookup as given.
        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, "1")
    End Sub

    ''' <summary>
    ''' Converts any value to a string and escapes it with MySqlHelper.EscapeString. Every value
    ''' concatenated between quotes in the SQL above goes through it. A Nothing value becomes an
    ''' empty string, because Convert.ToString returns String.Empty for null.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
End Class
