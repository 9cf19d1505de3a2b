' Queries procedure rows with one fixed procedure code whose service dates fall between the two
' date pickers, then shows one row per record in ListView2 with name, HN, age at service, a
' running count and a count from n_dental. Each row also goes into a sixteen-column string
' DataTable. cmdProcess_Click calls ShowData, which calls DisplayData2 to fill both the list and
' dsRpt. cmdPrintReport2 is enabled only after a query returns rows, and its handler binds
' dsRpt.Tables(0) to a local RDLC report. The form-level dsRpt is the only state carried from the
' query to the print step.
Imports Microsoft.Reporting.WinForms

Public Class frmFluoride

    Private dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so this is an Object and its Name and value members are late-bound.
    ''' One instance is reused by every print click.
    ''' </summary>
    Private CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmFluoride_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView2
            ' The column order here must match the order of SubItems.Add calls in DisplayData2,
            ' because sub-items are positional.
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("ทาครั้งที่", 100, HorizontalAlignment.Center)
            .Columns.Add("จำนวนซี่ฟัน", 100, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ' Printing stays disabled until ShowData finds rows, so a print click never reads a dsRpt
        ' left over from an earlier query.
        cmdPrintReport2.Enabled = False
        ListView2.Items.Clear()
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim ds As DataSet
        Const vFluoride As String = "2377020"
        Dim strField As String = "A.PID,A.ROWID,B.HN,CID,PRENAME,NAME,LNAME,BIRTH,PROVIDER,DATE_SERV,SEQ"
        Dim strTable As String = "m_procedure_opd A JOIN m_person B ON(A.PID = B.PID) "

        ' Takes the picker's yyyyMMdd text, subtracts 543 from its year part and appends MMdd,
        ' giving a number compared with DATE_SERV. For example, "25670315" becomes 2567 - 543 =
        ' 2024 and then "20240315". This assumes the picker's culture formats years 543 higher
        ' than the stored values. STATUS_AF rows equal to '8' are excluded.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strField, strTable, "WHERE (A.STATUS_AF <> '8') AND (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND PROCEDCODE = '" & vFluoride & "'  ORDER BY NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then

            Call DisplayData2(ds)
            ' The count is formatted with thousands separators, for example 1234 becomes "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim objItem() As String = Nothing
        Dim vRepName As String = ""
        Dim vBirth As String = ""
        Dim vCID As String = ""
        Dim vAge As String = ""
        Dim vSEQ As String = ""
        Dim vToothName As String = ""
        Dim vStaff As String = ""
        Dim vAllTooth As String = ""
        Dim vTEENO As String = ""
        Dim m_thamaname_time As String = ""
        Dim _ListView As ListViewItem
        Dim intI As Integer

        '--- Create New DataTable
        Dim dtTable As DataTable = New DataTable
        dtTable.Clear()

        '--- Header
        Dim hField1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim hField2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim hField3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim hField4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim hField5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim hField6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim hField7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim hField8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim hField9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim hField10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim hField11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim hField12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim hField13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim hField14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim hField15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim hField16 As New DataColumn("FIELD16", Type.GetType("System.String"))

        dtTable.Columns.Add(hField1)
        dtTable.Columns.Add(hField2)
        dtTable.Columns.Add(hField3)
        dtTable.Columns.Add(hField4)
        dtTable.Columns.Add(hField5)
        dtTable.Columns.Add(hField6)
        dtTable.Columns.Add(hField7)
        dtTable.Columns.Add(hField8)
        dtTable.Columns.Add(hField9)
        dtTable.Columns.Add(hField10)
        dtTable.Columns.Add(hField11)
        dtTable.Columns.Add(hField12)
        dtTable.Columns.Add(hField13)
        dtTable.Columns.Add(hField14)
        dtTable.Columns.Add(hField15)
        dtTable.Columns.Add(hField16)

        vTEENO = "" : vRepName = "" : m_thamaname_time = "" : vStaff = "" : m_thamaname_time = "" : vToothName = "" : vAge = "" : vAllTooth = ""
        Dim vAgeBath As String = ""
        Dim vAgeNow As String = ""

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow

                dr = ds.Tables(0).Rows(i)

                Dim nrow As DataRow
                ' Emptying dsRpt here, before the table is added after the loop, leaves the table
                ' added at the end as its only table, which the print handler reads as Tables(0).
                dsRpt.Tables.Clear()
                nrow = dtTable.NewRow

                vSEQ = (i + 1).ToString()
                _ListView = ListView2.Items.Add(vSEQ)

                '--- PRENAME
                If Not IsDBNull(dr("PRENAME")) Then
                    ' vRepName is not reset per row, so a row with a null PRENAME keeps the
                    ' previous row's value.
                    vRepName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                '--- FNAME & LNAME
                Try
                    ' If decoding NAME or LNAME throws, the catch still adds one sub-item so the
                    ' later columns stay aligned.
                    _ListView.SubItems.Add(vRepName & FenvaTro.ModEnCrypt.Decode(dr("NAME")) & " " & FenvaTro.ModEnCrypt.Decode(dr("LNAME")))
                    vTEENO = vRepName & FenvaTro.ModEnCrypt.Decode(dr("NAME")) & " " & FenvaTro.ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    _ListView.SubItems.Add("ข้อมูลผิดพลาด")
                    vTEENO = ""
                End Try

                '--- HN
                If Not IsDBNull(dr("HN")) Then
                    _ListView.SubItems.Add(dr("HN"))
                Else
                    _ListView.SubItems.Add("-")
                End If

                '--- BIRTHDAY 
                If IsDBNull(dr("BIRTH")) Then
                    _ListView.SubItems.Add("ไม่มีข้อมูล")
                Else
                    Dim strYear As String
                    Dim strDay As String
                    If dr("BIRTH") <> "" Then
                        ' Adds 543 to the stored year before parsing with CurrentCulture. For
                        ' example, "19900512" becomes "25330512", which parses correctly only when
                        ' the current culture's calendar counts years 543 higher.
                        strYear = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)

                        Dim strDate = Date.ParseExact(strYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        If ModEnCrypt.CheckDate(strDate.ToString("dd/MM/yyyy")) = True Then
                            ' DATE_SERV gets the same +543 shift, so age is measured at the
                            ' service date, not today.
                            strDay = dr("DATE_SERV").ToString.Substring(0, 4) + 543 & dr("DATE_SERV").ToString.Substring(4, 4)

                            Dim inToday As Date = Date.ParseExact(strDay, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim inBirthday As Date = Date.ParseExact(strYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            Dim inY As Integer = 0
                            Dim inM As Integer = 0
                            Dim inD As Integer = 0

                            Dim ss As String = Nothing
                            Dim diffResult As TimeSpan
                            Dim dtResult As DateTime

                            If inBirthday < inToday Then
                                diffResult = inToday - inBirthday
                                ' The tick difference is turned into a DateTime that counts from 1
                                ' January of year 1, so subtracting 1 from year, month and day
                                ' gives the elapsed parts. For example, 400 days gives 0002-02-05,
                                ' which becomes the age 1/1/4.
                                dtResult = New DateTime(diffResult.Ticks)
                                inY = (dtResult.Year - 1)
                                inM = (dtResult.Month - 1)
                                inD = (dtResult.Day - 1)

                                _ListView.SubItems.Add(inY.ToString & "/" & inM.ToString & "/" & inD.ToString)
                                vAge = inY.ToString & "/" & inM.ToString & "/" & inD.ToString
                            Else
                                ' A birth date on or after the service date shows an error text,
                                ' and the report field gets a single apostrophe.
                                _ListView.SubItems.Add("วันเดือนปีเกิดไม่ถูกต้อง")
                                vAge = "'"
                            End If
                        Else
                            _ListView.SubItems.Add("")
                            vAge = ""
                        End If
                    Else
                        _ListView.SubItems.Add("ไม่มีข้อมูล")
                        vAge = ""
                    End If
                End If

                Dim dsCount111 As DataSet
                Dim dsDental As DataSet
                Dim dsTooth As DataSet

                ' Counts every record of this person with the same code up to the end date, not
                ' only those inside the range. This gives the running number of this service for
                ' the person; a missing result falls back to "0".
                dsCount111 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", "m_procedure_opd", "WHERE PID = '" & dr("PID") & "' AND PROCEDCODE = '2377020' AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "  ")

                If dsCount111.Tables(0).Rows.Count > 0 Then
                    m_thamaname_time = dsCount111.Tables(0).Rows(0).Item("C_COUNT")
                Else
                    m_thamaname_time = "0"
                End If
                _ListView.SubItems.Add(m_thamaname_time)

                dsDental = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", "n_dental", "WHERE PID = '" & dr("PID") & "' AND PROCEDCODE = '2377020' AND SEQ = " & dr("SEQ") & " ")

                If dsDental.Tables(0).Rows.Count > 0 Then
                    ' A zero count is shown as "-". The comparison with "0" relies on VB's
                    ' implicit conversion of the count value.
                    If dsDental.Tables(0).Rows(0).Item("C_COUNT") = "0" Then
                        vStaff = "-"
                    Else
                        vStaff = dsDental.Tables(0).Rows(0).Item("C_COUNT")
                    End If
                Else
                    vStaff = "-"
                End If

                dsTooth = ClsBusiness.Lc_Business.SELECT_TABLE("TOOTH", "n_dental", "WHERE PID = '" & dr("PID") & "' AND PROCEDCODE = '2377020' AND SEQ = " & dr("SEQ") & " ")

                If dsTooth.Tables(0).Rows.Count > 0 Then
                    ' Joins the TOOTH values with commas, for example "11,12,21". This list goes
                    ' only into the report field FIELD7, not into the list view.
                    For j As Integer = 0 To dsTooth.Tables(0).Rows.Count - 1

                        If j = 0 Then
                            vAllTooth = dsTooth.Tables(0).Rows(j).Item("TOOTH")
                        Else
                            vAllTooth = vAllTooth & "," & dsTooth.Tables(0).Rows(j).Item("TOOTH")
                        End If
                    Next
                Else
                    vAllTooth = "-"
                End If

                _ListView.SubItems.Add(vStaff)

                If Not IsDBNull(dr("PROVIDER")) Then
                    _ListView.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    _ListView.SubItems.Add("")
                End If

                ' Even indexes (0, 2, 4 and so on) get the yellow background, so the first row and
                ' every second row after it are shaded.
                If _ListView.Index Mod 2 = 0 Then
                    _ListView.BackColor = Color.FromArgb(255, 255, 128)
                End If

                ' The report header is repeated in every row: the facility name, with the
                ' abbreviation replaced by its full form, then the picker range in long date
                ' format.
                nrow.Item("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString().Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ข้อมูลการให้บริการตั้งแต่วันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")

                nrow.Item("FIELD2") = vSEQ
                nrow.Item("FIELD3") = vTEENO
                nrow.Item("FIELD4") = dr("HN")
                nrow.Item("FIELD5") = vAge
                nrow.Item("FIELD6") = m_thamaname_time
                ' Combines the n_dental count and the tooth list, for example "2 / 11,12".
                nrow.Item("FIELD7") = vStaff & " / " & vAllTooth
                ' Unlike the list view branch, this line has no null check on PROVIDER.
                nrow.Item("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER"))


                dtTable.Rows.Add(nrow)

            Next
            ListView2.EndUpdate()

            dsRpt.Tables.Add(dtTable)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim ObjReportView As New frmReportView
        Dim ReportParam As New ReportParameter("RateId")

        ObjReportView.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDentalFluoride.rdlc"

        Call ObjReportView.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name that rptDentalFluoride.rdlc expects, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        ObjReportView.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the data source is bound but the viewer dialog is never shown.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            ObjReportView.ShowDialog()
        End If
    End Sub

End Class
