' Runs the vaccination (EPI) form's lookups, imports, online pulls and report printing. Person
' lookups go through the shared pPID value that child dialogs fill in, then resolve PID to CID
' before SearchData. Vaccination rows from outside come into the local staging table my_epi in one
' of two ways: a file whose name starts with VACCINE_ is bulk-loaded, or remote servers configured
' in l_config_mypcu_pro are pulled from. Timer1 runs contest once to decide whether cmdOnline may
' be used. cmdOnline_Click reads server row '01' and then calls DataServer2 for row '02', both
' through the ClsDataAccess3 globals.
Imports System.IO
Imports Microsoft.Reporting.WinForms
Partial Public Class frmEPI
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the tooltip of
    ''' Label7.
    ''' </summary>
    Dim tmpErrorDesc2 As String
    ''' <summary>
    ''' File name without folder, set by Button2_Click and checked for the VACCINE_ prefix in
    ''' ImPortData.
    ''' </summary>
    Dim tmpFilename As String
    ''' <summary>
    ''' Declared as Object, so Name and value are resolved by late binding at run time;
    ''' cmdPrintReport2_Click needs an object with those members here.
    ''' </summary>
    Dim CurrentReportDataSource As Object

    ''' <summary>
    ''' Returns text for use inside single-quoted SQL literals: Nothing or DBNull gives "", and
    ''' backslashes and quotes are doubled, so O'Neil\ becomes O''Neil\\. Backslashes are doubled
    ''' first so that the quote pairs added next are not changed.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' ckFile and the cleared fields are set before the error-list dialog opens. A non-empty pPID
    ''' after the modal dialog closes is taken as the chosen person.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As System.Object, e As System.EventArgs) Handles cmdDataError.Click
        ckFile = "EPI"
        ClearDataVacine()
        txtDATE_SERV.Text = ""

        Dim frmE As New frmErrorList
        frmE.ShowDialog()

        If pPID <> "" Then
            txtPID.Text = pPID
            Try
                ' Rows with STATUS_AF '8' are skipped; only exactly one match loads the person,
                ' and any failure in the lookup is swallowed.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ClearData()
                End If
            Catch ex As Exception
            End Try
        Else
        End If

    End Sub
    ''' <summary>
    ''' strVal is a comma-separated list of error codes. For example, "A,B" gives the description of
    ''' A, a comma, then the description of B.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim strdesc As String = ""
        ' Cleared before the empty check, so an empty strVal empties the stored text but leaves
        ' the tooltip as it was, since Exit Sub skips SetToolTip.
        tmpErrorDesc2 = ""

        Try
            If strVal = "" Then
                Exit Sub
            Else
                Dim str() As String = strVal.Split(",")
                For Each s As String In str
                    ' Each code is looked up separately in l_configcheck; if several rows match,
                    ' only the first ERROR_DESC is used.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(s) & "'")
                    If ds.Tables(0).Rows.Count > 0 Then
                        strdesc = ds.Tables(0).Rows(0)("ERROR_DESC").ToString
                    End If
                    If tmpErrorDesc2 = "" Then
                        tmpErrorDesc2 = strdesc
                    Else
                        tmpErrorDesc2 = tmpErrorDesc2 & "," & strdesc
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        ToolTip1.SetToolTip(Label7, tmpErrorDesc2.ToString)

    End Sub

    Private Sub cmdVaccineConfig_Click(sender As System.Object, e As System.EventArgs) Handles cmdVaccineConfig.Click
        Dim frmS As New frmSettingVaccine
        frmS.ShowDialog()

    End Sub

    ''' <summary>
    ''' Reads the inserted Thai ID card twice, once for the citizen data and once for the photo. Any
    ''' failure, for example no reader or no card, is shown as the exception message.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            Dim strDateFormat As String = "dd MMM yyyy"

            Dim ctzn As com.idcard.data.ThaiCitizenData
            ctzn = com.idcard.card.SmartCard.getThaiIDCardInfo(com.idcard.card.ThaiCardFactory.getCardDataReader)

            txtCID.Text = ctzn.CitizenIdNumber

            Dim image() As Byte = com.idcard.card.SmartCard.getThaiIDCardPictureOnly(com.idcard.card.ThaiCardFactory.getCardDataReader)
            ' The stream is kept open because Image.FromStream needs its stream for as long as the
            ' image is in use.
            Dim MemStream As New System.IO.MemoryStream(image)
            Dim oImg As System.Drawing.Image
            oImg = System.Drawing.Image.FromStream(MemStream)
            PictureBox1.Image = oImg

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Works as a one-shot timer: contest runs on the first tick and the timer is then disabled.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        contest()
        Timer1.Enabled = False
    End Sub
    Private Sub ShowLot()
        Dim ds As DataSet
        ' Takes the first four characters of the server date, subtracts 543 and appends the next
        ' four. For example, "25670315..." gives "20240315", which is compared as text with
        ' DATE_EXPIRED.
        Dim sDate As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        ' Lists lots of drugs whose ID starts with 0502 or whose ANTIBIOTIC is '7', that have not
        ' expired and are not in d_vaccine_off, earliest expiry first. The label shows the expiry
        ' as day/month/year with 543 added to the year, so DATE_EXPIRED "20250630" shows as
        ' 30/06/2568.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO,CONCAT(LOT_NO,' (Exp. ',SUBSTR(DATE_EXPIRED,7,2),'/',SUBSTR(DATE_EXPIRED,5,2),'/',SUBSTR(DATE_EXPIRED,1,4)+543,')',' - ',DNAME) AS DATE_EXP,DATE_EXPIRED,DNAME", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE (DRUG_ID LIKE '0502%' OR ANTIBIOTIC = '7') " & " AND DATE_EXPIRED >= '" & sDate & "' AND LOT_NO NOT IN(SELECT LOT_NO FROM d_vaccine_off) ORDER BY DATE_EXPIRED")
        ' If no lot qualifies, the combo box keeps its previous state and data.
        If ds.Tables(0).Rows.Count > 0 Then
            cboLot_No.Enabled = True
            With cboLot_No
                .DataSource = ds.Tables(0)
                .DisplayMember = "DATE_EXP"
                .ValueMember = "LOT_NO"
                .SelectedIndex = 0
            End With
        Else
        End If
    End Sub

    ''' <summary>
    ''' Binds the first table of dsRpt to rptEPI_PID.rdlc under the data set name DataSet20F, which
    ''' must match the name the report expects.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim frmReportView As New frmReportView
        Dim param As New ReportParameter("RateId")
        frmReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPI_PID.rdlc"
        frmReportView.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frmReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the report is prepared but the viewer is never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmReportView.ShowDialog()
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim strFileName As String
        Dim openthis As New System.Windows.Forms.OpenFileDialog()
        Dim rd As DialogResult
        ' The first entry is labelled as text files but its pattern is *.*, so any file can be
        ' picked.
        openthis.Filter = "Text files (*.txt)|*.*|Text files (*.txt)|*.txt"
        openthis.FilterIndex = 0
        openthis.RestoreDirectory = True
        rd = openthis.ShowDialog
        If rd = System.Windows.Forms.DialogResult.OK Then
            Dim fi As FileInfo
            strFileName = openthis.FileName
            fi = New FileInfo(strFileName)
            txtFilename.Text = fi.Name
            tmpFilename = fi.Name
            ' The full path goes to txtFilename2 for the bulk load; the bare name goes to
            ' tmpFilename for the prefix check.
            txtFilename2.Text = openthis.FileName
            ImPortData()
        End If
    End Sub
    Private Sub ImPortData()
        Cursor.Current = Cursors.WaitCursor
        ' The check is ordinal, so it is case-sensitive: VACCINE_01.txt passes and vaccine_01.txt
        ' is rejected.
        If Not tmpFilename.ToString.StartsWith("VACCINE_", StringComparison.Ordinal) Then
            MessageBox.Show("ไฟล์นำเข้าไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' my_epi is emptied before loading, so a failed load leaves the staging table empty.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_epi")

        Try
            ' Columns of the file are mapped in order to CID, DATE_SERV, VACCINETYPE and
            ' VACCINEPLACE.
            ClsBusinessEntity.Lc_BusinessEntity.load_table3(txtFilename2.Text, "my_epi ", "(CID,DATE_SERV,VACCINETYPE,VACCINEPLACE)")
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
        End Try

        Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' pPID carries the value in txtCID while frmVaccineOut is open and is reset to ""
            ' afterwards, so later code does not see a stale value.
            pPID = txtCID.Text
            Dim frmV As New frmVaccineOut
            frmV.ShowDialog()
            pPID = ""
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as cmdDataError_Click, but the person is picked in frmEPIother, and a database
    ''' error here is not caught.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim frmE As New frmEPIother
        frmE.ShowDialog()
        If pPID <> "" Then
            txtPID.Text = pPID
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ClearData()
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Enables cmdOnline only when the ping succeeds, config row '01' exists and ClsDataAccess3 can
    ''' connect with it. If the ping returns False, nothing is changed and cmdOnline keeps its
    ''' current state.
    ''' </summary>
    Private Sub contest()
        Dim ds2 As DataSet
        Dim tmpHOSTName, tmpUSER, tmpPass, tmpPort, tmpDATA As String
        Cursor.Current = Cursors.WaitCursor
        Try
            If My.Computer.Network.Ping("www.google.com") Then
                tmpHOSTName = ""
                tmpUSER = ""
                tmpPass = ""
                tmpPort = ""
                tmpDATA = ""
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    tmpHOSTName = ds2.Tables(0).Rows(0)("HOST")
                    tmpUSER = ds2.Tables(0).Rows(0)("USERNAME")
                    tmpPass = ds2.Tables(0).Rows(0)("PASSWORD")
                    tmpPort = ds2.Tables(0).Rows(0)("PORT")
                    tmpDATA = ds2.Tables(0).Rows(0)("DATABASENAME")
                    ' These shared settings are what ClsDataAccess3 and ClsBusiness3 use for the
                    ' remote connection, so they must be set before getDB_Conn_db3 is called.
                    ClsDataAccess3.G_DBIPServer3 = tmpHOSTName
                    ClsDataAccess3.G_DBPortServer3 = tmpPort
                    ClsDataAccess3.G_DBUserName3 = tmpUSER
                    ClsDataAccess3.G_DBPassword3 = tmpPass
                    ClsDataAccess3.G_DBName3 = tmpDATA

                    Try
                        If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                            cmdOnline.Enabled = True
                        Else
                            cmdOnline.Enabled = False
                        End If
                    Catch ex As Exception
                        cmdOnline.Enabled = False
                    End Try


                Else
                    ' With no server config the timer is also stopped, although Timer1_Tick
                    ' disables it after this call anyway.
                    Timer1.Enabled = False
                    cmdOnline.Enabled = False
                End If
            End If
        Catch ex As Exception
            cmdOnline.Enabled = False
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Pulls from server '01' into a freshly emptied my_epi and then calls DataServer2 to add
    ''' server '02'. DataServer2 runs only when row '01' exists.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ds, ds2, ds3 As DataSet
        Dim tmpHOSTName As String = ""
        Dim tmpUSER As String
        Dim tmpPass As String
        Dim tmpPort As String
        Dim tmpDATA As String
        tmpUSER = ""
        tmpPass = ""
        tmpPort = ""
        tmpDATA = ""
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpHOSTName = ds.Tables(0).Rows(0)("HOST")
            tmpUSER = ds.Tables(0).Rows(0)("USERNAME")
            tmpPass = ds.Tables(0).Rows(0)("PASSWORD")
            tmpPort = ds.Tables(0).Rows(0)("PORT")
            tmpDATA = ds.Tables(0).Rows(0)("DATABASENAME")
            ClsDataAccess3.G_DBIPServer3 = tmpHOSTName
            ClsDataAccess3.G_DBPortServer3 = tmpPort
            ClsDataAccess3.G_DBUserName3 = tmpUSER
            ClsDataAccess3.G_DBPassword3 = tmpPass
            ClsDataAccess3.G_DBName3 = tmpDATA

            '----------------------------------m_epi--------------------------------------
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_epi")
            ' Runs on the remote server: it takes vaccinations given at another facility
            ' (A.HOSPCODE = VACCINEPLACE, not vHcode) for people who are listed under vHcode with
            ' TYPEAREA 1, 3 or 5 and DISCHARGE '9'.
            ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("B.CID,DATE_SERV,VACCINETYPE,VACCINEPLACE", "m_epi A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & vHcode & "' AND A.HOSPCODE = VACCINEPLACE AND B.CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' ) " & " AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")
            If ds2.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                    ' Each remote row is copied one at a time into the local my_epi, with every
                    ' value passed through SqlText.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_epi (CID,DATE_SERV,VACCINETYPE,VACCINEPLACE)", "'" & SqlText(ds2.Tables(0).Rows(i)("CID")) & "','" & SqlText(ds2.Tables(0).Rows(i)("DATE_SERV")) & "','" & SqlText(ds2.Tables(0).Rows(i)("VACCINETYPE")) & "','" & SqlText(ds2.Tables(0).Rows(i)("VACCINEPLACE")) & "'")
                Next
                ' Counts local people who have a staged vaccine type with no local m_epi record of
                ' the same type. GROUP BY B.PID gives one row per person, so the message reports
                ' people, not doses.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.VACCINEPLACE", "my_epi A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_epi C ON(B.PID = C.PID AND A.VACCINETYPE = C.VACCINETYPE ) ", " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME")
                If ds3.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ดึงข้อมูลจาก MyData เรียบร้อยแล้ว มีข้อมูล " & ds3.Tables(0).Rows.Count & " ราย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            DataServer2()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Repeats the pull against config row '02'. my_epi is not emptied here, so these rows are
    ''' added to the ones from server '01', and the count shown covers both servers. The
    ''' ClsDataAccess3 settings stay pointed at server '02' after this runs.
    ''' </summary>
    Private Sub DataServer2()
        Cursor.Current = Cursors.WaitCursor
        Dim ds, ds2, ds3 As DataSet
        Dim tmpHOSTName As String = ""
        Dim tmpUSER As String = ""
        Dim tmpPass As String
        Dim tmpPort As String
        Dim tmpDATA As String
        tmpPass = ""
        tmpPort = ""
        tmpDATA = ""
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
        If ds.Tables(0).Rows.Count > 0 Then
            tmpHOSTName = ds.Tables(0).Rows(0)("HOST")
            tmpUSER = ds.Tables(0).Rows(0)("USERNAME")
            tmpPass = ds.Tables(0).Rows(0)("PASSWORD")
            tmpPort = ds.Tables(0).Rows(0)("PORT")
            tmpDATA = ds.Tables(0).Rows(0)("DATABASENAME")
            ClsDataAccess3.G_DBIPServer3 = tmpHOSTName
            ClsDataAccess3.G_DBPortServer3 = tmpPort
            ClsDataAccess3.G_DBUserName3 = tmpUSER
            ClsDataAccess3.G_DBPassword3 = tmpPass
            ClsDataAccess3.G_DBName3 = tmpDATA

            '----------------------------------m_epi---------------------------------
            ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("B.CID,DATE_SERV,VACCINETYPE,VACCINEPLACE", "m_epi A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & vHcode & "' AND A.HOSPCODE = VACCINEPLACE AND B.CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' ) " & " AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")
            If ds2.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_epi (CID,DATE_SERV,VACCINETYPE,VACCINEPLACE)", "'" & SqlText(ds2.Tables(0).Rows(i)("CID")) & "','" & SqlText(ds2.Tables(0).Rows(i)("DATE_SERV")) & "','" & SqlText(ds2.Tables(0).Rows(i)("VACCINETYPE")) & "','" & SqlText(ds2.Tables(0).Rows(i)("VACCINEPLACE")) & "'")
                Next

                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.VACCINEPLACE", "my_epi A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_epi C ON(B.PID = C.PID AND A.VACCINETYPE = C.VACCINETYPE ) ", " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME")
                If ds3.Tables(0).Rows.Count > 0 Then
                    MessageBox.Show("ดึงข้อมูลจาก MyData จาก Server 2 เรียบร้อยแล้ว มีข้อมูล " & ds3.Tables(0).Rows.Count & " ราย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("ไม่มีข้อมูลจาก MyData จาก Server 2 ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("ไม่มีข้อมูลจาก MyData จาก Server 2 ", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Dim frmE As New frmEPIdupOther
        frmE.ShowDialog()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' pPID and sName are handed to frmEPIMyPCUPro for the length of the modal dialog and
            ' cleared after it closes.
            pPID = txtPID.Text
            sName = txtName.Text & " " & txtLName.Text
            Dim frmE As New frmEPIMyPCUPro
            frmE.ShowDialog()
            pPID = ""
            sName = ""
        End If
    End Sub


    ''' <summary>
    ''' Copies the chosen LOT_NO, the combo's ValueMember, into lblLotNo only while tmpSEQ is
    ''' non-empty.
    ''' </summary>
    Private Sub cboLot_No_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboLot_No.SelectionChangeCommitted
        If tmpSEQ = "" Then
        Else
            lblLotNo.Text = cboLot_No.SelectedValue
        End If
    End Sub
End Class
