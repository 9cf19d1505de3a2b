' Finds people with an OPD diagnosis carrying an active chronic-disease code (D.STATUS = '1') that
' has no matching row in m_chronic. It lists them in a ListView and builds a report table from the
' same rows. Load sets up the columns and calls ShowData, which runs the query and passes the
' DataSet to DisplayData. DisplayData fills both ListView1 and dsRpt in one pass. Clicking a row
' copies its PID, diagnosis code and raw service date into shared variables and closes the form.
' Button2 prints dsRpt and is enabled only after a query that returned rows.
Imports Microsoft.Reporting.WinForms

Public Class frmChronicInService

    ''' <summary>
    ''' Holds the single report table that DisplayData builds and Button2_Click binds to the report
    ''' viewer.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared As Object, so the Name and value assignments in Button2_Click are resolved
    ''' late-bound at run time.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New ReportDataSource

    Private Sub frmChronicInService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button2.Enabled = False

        ' Columns given width 0 stay hidden but still carry data: ROWID, birth date, age, the bare
        ' DIAGCODE at index 8 and the raw DATE_SERV at index 10. ListView1Action reads index 8 and
        ' index 10.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("การวินิจฉัย", 0, HorizontalAlignment.Left)
            .Columns.Add("การวินิจฉัย", 300, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 0, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        Call ShowData()

    End Sub

    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor

        Dim LastYear As String
        LastYear = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim QL As String = ""
        Dim sWhere As String = ""
        Dim ds As DataSet

        ' The LEFT JOIN with B.ROWID IS NULL keeps only PID/code pairs not yet in m_chronic, so
        ' ROWID is always null here. GROUP BY A.PID, DIAGCODE with MIN(DATE_SERV) gives one row
        ' per person and code, showing the earliest visit.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,MIN(DATE_SERV) AS DATE_SERV,DIAGCODE,DESC_T,DESC_E", _
                                      "m_diagnosis_opd A LEFT JOIN m_chronic B ON(A.PID = B.PID AND A.DIAGCODE = B.CHRONIC) JOIN m_person C ON(A.PID = C.PID) " & _
                                      "JOIN l_chronic D ON(A.DIAGCODE = D.CODE)", _
                                      "WHERE D.STATUS = '1' AND B.ROWID IS NULL AND A.STATUS_AF <> '8' AND TYPEAREA <> '4' GROUP BY A.PID,DIAGCODE  ORDER BY PID  ")
        ' An empty result clears the list and disables printing, so Button2 cannot run without
        ' dsRpt being filled first.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Button2.Enabled = True
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            Button2.Enabled = False
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim vData() As String = Nothing

        Dim chPID As String = ""
        Dim chCID As String
        Dim chDIAGCODE As String = ""
        Dim chPRENAME As String = ""
        Dim chNAME As String = ""
        Dim chBIRTH As String = ""
        Dim ct As String
        Dim daynow As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim chHN As String = ""
        Dim chDATE_SERV As String
        Dim chDIAGCODE2 As String


        '=========================================================================
        ct = ""
        chCID = ""
        chDIAGCODE = ""
        chDIAGCODE2 = ""
        chDATE_SERV = ""

        ' All thirteen report columns are strings; fields FIELD8 and FIELD10 to FIELD13 are never
        ' assigned and stay null in every row.
        Dim dtForm As New DataTable
        Dim dtrowForm As DataRow
        dtForm.Clear()

        Dim tbfield1, tbfield2, tbfield3, tbfield4, tbfield5, tbfield6, tbfield7, tbfield8, tbfield9, tbfield10, tbfield11 As DataColumn
        Dim tbfield12, tbfield13, tbfield14 As DataColumn


        tbfield1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        tbfield2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        tbfield3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        tbfield4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        tbfield5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        tbfield6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        tbfield7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        tbfield8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        tbfield9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        tbfield10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        tbfield11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        tbfield12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        tbfield13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dtForm.Columns.Add(tbfield1)
        dtForm.Columns.Add(tbfield2)
        dtForm.Columns.Add(tbfield3)
        dtForm.Columns.Add(tbfield4)
        dtForm.Columns.Add(tbfield5)
        dtForm.Columns.Add(tbfield6)
        dtForm.Columns.Add(tbfield7)
        dtForm.Columns.Add(tbfield8)
        dtForm.Columns.Add(tbfield9)
        dtForm.Columns.Add(tbfield10)
        dtForm.Columns.Add(tbfield11)
        dtForm.Columns.Add(tbfield12)
        dtForm.Columns.Add(tbfield13)

        Dim chRowid, showHT As String
        Dim chNo As String = ""
        Dim startDATE, endDate As String

        Dim i As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim lvi As ListViewItem
            For i = 0 To ds.Tables(0).Rows.Count - 1 '------For ListView
                dtrowForm = ds.Tables(0).Rows(i)

                ' Running number shown in the report (FIELD3), starting at 1 rather than at the
                ' zero-based loop index.
                chNo = i + 1

                ' The first item text comes from ROWID, which the query leaves null, so this
                ' column is normally blank.
                If Not IsDBNull(dtrowForm("ROWID")) Then
                    lvi = ListView1.Items.Add(dtrowForm("ROWID"))
                Else
                    lvi = ListView1.Items.Add("")
                End If

                If Not IsDBNull(dtrowForm("PID")) Then  '**PID
                    lvi.SubItems.Add(dtrowForm("PID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dtrowForm("HN")) Then  '**HN
                    lvi.SubItems.Add(dtrowForm("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' The decoded CID goes to both the list and the report. If decoding throws, the
                ' list shows an error marker and chCID is cleared so the report gets a blank
                ' instead.
                If dtrowForm("CID") <> "" Then  '**CID
                    Try
                        chCID = ModEnCrypt.Decode(dtrowForm("CID"))
                        lvi.SubItems.Add(chCID)
                    Catch ex As Exception
                        chCID = ""
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    lvi.SubItems.Add("")
                End If

                If dtrowForm("PRENAME") <> "" Then  'PRENAME-----------------------------------
                    ' The prefix code is turned into text by a lookup, then put directly in front
                    ' of the decoded first name with no space.
                    chPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dtrowForm("PRENAME"))
                End If

                Try
                    chNAME = chPRENAME & ModEnCrypt.Decode(dtrowForm("NAME")) & " " & ModEnCrypt.Decode(dtrowForm("LNAME"))
                    lvi.SubItems.Add(chNAME)
                Catch ex As Exception
                    chNAME = ""
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                If IsDBNull(dtrowForm("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    Dim chBirth2 As String
                    ' BIRTH is read as yyyyMMdd and 543 is added to its year before parsing with
                    ' the current culture's calendar, e.g. 19800115 becomes 25300115.
                    chBirth2 = (dtrowForm("BIRTH").ToString.Substring(0, 4) + 543) & dtrowForm("BIRTH").ToString.Substring(4, 4)
                    Dim olds As DateTime


                    '-----------------------------เช็ควันเดือนถูกต้อง
                    If ModEnCrypt.CheckDate((Date.ParseExact(chBirth2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("dd/MM/yyyy")) Then
                        Dim bdate As DateTime = Date.ParseExact(chBirth2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim iYear As Int32 = 0
                        Dim iMonth As Int32 = 0
                        Dim iDay As Int32 = 0
                        Dim showTextBox As String = Nothing

                        If bdate < Date.Now Then
                            Dim ts As New TimeSpan
                            ts = Date.Now - bdate
                            ' The elapsed ticks are turned into a DateTime counted from 1 January
                            ' of year 1, so subtracting 1 from each part gives elapsed years,
                            ' months and days. A span of 366 days gives 0002-01-02, which is shown
                            ' as 1 year 0 months 1 day.
                            olds = New DateTime(ts.Ticks)

                            ' Tell the user how old
                            iYear = olds.Year - 1
                            iMonth = olds.Month - 1
                            iDay = olds.Day - 1
                            showTextBox = iYear.ToString() & " ปี " & iMonth.ToString() & " เดือน " & iDay.ToString() & " วัน "
                        Else
                            ' Tell the user that it was born it future.
                            showTextBox = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvi.SubItems.Add(Date.ParseExact(chBirth2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        lvi.SubItems.Add(showTextBox)

                    Else
                        lvi.SubItems.Add("")
                        lvi.SubItems.Add("")
                    End If
                End If

                ' The earliest service date gets the same +543 year conversion. A value that
                ' cannot be parsed leaves a blank in both the list and the report.
                If dtrowForm("DATE_SERV") <> "" Then     'DATE_SERV-----------------------------------
                    Try
                        Dim strServDate As String = ""
                        strServDate = (dtrowForm("DATE_SERV").ToString.Substring(0, 4) + 543) & dtrowForm("DATE_SERV").ToString.Substring(4, 4)
                        chDATE_SERV = Date.ParseExact(strServDate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        lvi.SubItems.Add(chDATE_SERV)
                    Catch ex As Exception
                        chDATE_SERV = ""
                        lvi.SubItems.Add("")
                    End Try

                Else
                    lvi.SubItems.Add("")
                End If

                If dtrowForm("DIAGCODE") <> "" Then
                    lvi.SubItems.Add(dtrowForm("DIAGCODE"))
                    ' vICD10TH = "1" selects the Thai description, and any other value selects the
                    ' English one. Either way the result looks like "description(code)", and the
                    ' same text is stored for the report.
                    If vICD10TH = "1" Then
                        chDIAGCODE2 = (dtrowForm("DESC_T") & "(" & dtrowForm("DIAGCODE") & ")")
                        lvi.SubItems.Add(chDIAGCODE2)
                    Else
                        chDIAGCODE2 = (dtrowForm("DESC_E") & "(" & dtrowForm("DIAGCODE") & ")")
                        lvi.SubItems.Add(chDIAGCODE2)
                    End If

                Else
                    chDIAGCODE2 = ""
                    lvi.SubItems.Add("")
                    lvi.SubItems.Add("")
                End If

                ' The unformatted DATE_SERV is kept in a hidden column so ListView1Action can pass
                ' it on without converting it back.
                If Not IsDBNull(dtrowForm("DATE_SERV")) Then
                    lvi.SubItems.Add(dtrowForm("DATE_SERV"))
                Else
                    lvi.SubItems.Add("")
                End If
                If lvi.Index Mod 2 = 0 Then lvi.BackColor = Color.MintCream


                ' dsRpt is cleared on every pass, and dtForm is added to it only once after the
                ' loop, so it ends up with exactly one table.
                dsRpt.Tables.Clear()
                dtrowForm = dtForm.NewRow

                ' The facility name has its "รพ.สต." abbreviation replaced by the full wording
                ' before it goes into the report header field.
                dtrowForm("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' dtrowForm now points at the new report row, so PID and HN are read again from
                ' the source row by index i.
                dtrowForm("FIELD2") = ds.Tables(0).Rows(i).Item("PID")
                dtrowForm("FIELD3") = chNo
                dtrowForm("FIELD4") = chDATE_SERV
                dtrowForm("FIELD5") = ds.Tables(0).Rows(i).Item("HN")
                dtrowForm("FIELD6") = chCID
                dtrowForm("FIELD7") = chNAME
                dtrowForm("FIELD9") = chDIAGCODE2


                dtForm.Rows.Add(dtrowForm)
            Next
            dsRpt.Tables.Add(dtForm)
            ListView1.EndUpdate()

        Catch EX As Exception
            MessageBox.Show(EX.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub ListView1Action()
        Dim lvi As ListViewItem
        ' With several items selected, each one overwrites the same variables, so the last
        ' selected item wins. With none selected, the variables keep their previous values.
        For i = 0 To ListView1.SelectedItems.Count - 1
            lvi = ListView1.SelectedItems(i)
            pPID = lvi.SubItems(1).Text
            ' Index 8 is the hidden bare diagnosis code, not the visible "description(code)" text
            ' at index 9.
            chDIAG = lvi.SubItems(8).Text
            chDATE_SERV = lvi.SubItems(10).Text
        Next
    End Sub

    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
        ' The form closes straight after the selection is copied, and the values stay in pPID,
        ' chDIAG and chDATE_SERV.
        Me.Close()
    End Sub


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fView As New frmReportView

        Dim ReportParameter1 As New ReportParameter("RateId")
        With fView

            ' The report definition is loaded from the Reports folder under the executable's
            ' startup directory.
            .ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptChronicService.rdlc"

            .ReportViewer1.LocalReport.DataSources.Clear()
            ' The name "DataSet20F" is the data source name the report looks up, so it has to
            ' match the one inside rptChronicService.rdlc.
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            .ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
            ' When strForTest is "1", the viewer is set up but never shown.
            If ClsLicense.strForTest = "1" Then
            Else
                .ShowDialog()
            End If
        End With
    End Sub

End Class
