' Lists the appointments for one date. The date in txtDATE_SERV picks it, and the form counts them
' per appointment type in ListView2 and lists the patients in ListView1. ShowData fills ListView2
' with the count for each type. Checking types in ListView2, or ticking CheckBox1 to select all of
' them, runs ListviewAction, which stores each checked code in tmpAPTYPE and calls ShowDataAP to
' fill ListView1 through DisplayData2. cmdPrint1 copies ListView1's visible text into a one-table
' DataSet and hands it to the rptAppoint.rdlc local report.
Imports System.Windows.Forms
Imports System.Data
Public Class frmRptAppoint
    ''' <summary>
    ''' Appointment type code of the ListView2 row being loaded; ListviewAction sets it just before
    ''' each ShowDataAP call, which reads it when CheckBox1 is unchecked.
    ''' </summary>
    Dim tmpAPTYPE As String = ""
    Dim CurrentSB As ListViewItem.ListViewSubItem
    Dim CurrentItem As ListViewItem
    ''' <summary>
    ''' Declared as Object, so the Name and value assignments in cmdPrint1_Click are late-bound
    ''' calls on the ReportDataSource.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim dsRpt As New DataSet
    Private Sub frmRptAppoint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The first 14 characters of the server time are parsed as yyyyMMddHHmmss and shown as
        ' dd/MM/yyyy in the current culture's calendar, because ShowData later reads this text
        ' back with CDate.
        txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
        With ListView1
            ' Zero-width first column holds the row number that DisplayData2 puts in the item
            ' text; the other columns line up with the SubItems it adds in order, which
            ' cmdPrint1_Click reads by index.
            .Columns.Add("", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 60, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 180, HorizontalAlignment.Left)
            .Columns.Add("กิจกรรมที่นัด", 200, HorizontalAlignment.Left)
            .Columns.Add("รหัสการวินิจฉัย (วันที่ตรวจ)", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            .Columns.Add("รายละเอียดการนัด", 150, HorizontalAlignment.Center)
            ' Hidden column holding the type code; ListviewAction reads it as SubItems(1).
            .Columns.Add("APCODE", 0, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub
    
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' A failure inside ShowData, such as text that CDate cannot read, is caught and
                ' ignored here.
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                ShowData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        ShowData()
    End Sub
   
    Private Sub ShowData()
        ' Converts the displayed date to the stored key by taking 543 off the year, so a text year
        ' of 2567 with March 15 becomes '20240315'. The string minus 543 is coerced to a number
        ' before being joined back with the month and day.
        Dim tmpDATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        tmpDATE_SERV = CDbl(tmpDATE_SERV.ToString.Substring(0, 4) - 543) & tmpDATE_SERV.ToString.Substring(4, 4)

        ' Counts one row per appointment type for that date, skipping rows whose STATUS_AF is '8';
        ' the most frequent type comes first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APTYPE,APTYPE_DESC_T,COUNT(*) AS m_COUNT", " m_appointment A JOIN l_aptype C ON(A.APTYPE = C.APTYPE_CODE)", " WHERE APDATE = '" & tmpDATE_SERV & "' AND A.STATUS_AF <> '8' GROUP BY APTYPE ORDER BY COUNT(*) DESC ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ' An empty result clears only the patient list.
            ListView1.Items.Clear()
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim item() As String = Nothing
        Dim drow As DataRow
        Dim lvi As ListViewItem
        Dim ii As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)
                lvi = ListView2.Items.Add(drow("APTYPE_DESC_T"))
                lvi.SubItems.Add(drow("APTYPE"))
                ' Counts are grouped with separators, so 1234 shows as 1,234.
                lvi.SubItems.Add(CInt(drow("M_COUNT")).ToString("#,##0"))
                ' Even indexes (0, 2, 4, ...) get the tint, giving alternate row shading.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdDDISCHARGE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDDISCHARGE.Click
        DateTimePicker1.Visible = True
    End Sub

    Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ShowData()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        ' The patient list is emptied first, so unticking CheckBox1 leaves it empty: no ListView2
        ' row stays checked and ListviewAction loads nothing.
        ListView1.Items.Clear()
        If CheckBox1.Checked = True Then
            For I As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(I).Checked = True
            Next
            ListviewAction()
        Else
            For I As Integer = 0 To ListView2.Items.Count - 1
                ListView2.Items(I).Checked = False
            Next
            ListviewAction()
        End If
    End Sub
    Private Sub ListviewAction()
        ' Each ShowDataAP call replaces ListView1's contents, so after the loop the list holds the
        ' result for the last checked row in ListView2 order.
        For Each lv As ListViewItem In ListView2.Items
            If lv.Checked = True Then
                tmpAPTYPE = lv.SubItems(1).Text
                ShowDataAP()
            End If
        Next
    End Sub
    Private Sub ShowDataAP()
        Dim tmpDATE_SERV As String = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        tmpDATE_SERV = CDbl(tmpDATE_SERV.ToString.Substring(0, 4) - 543) & tmpDATE_SERV.ToString.Substring(4, 4)

        Dim ds As DataSet
        ' With CheckBox1 ticked, the query has no type filter and returns every non-cancelled
        ' appointment for the date, whatever tmpAPTYPE holds.
        If CheckBox1.Checked = True Then

            ' Inner joins to m_service and l_icd10 drop appointments with no matching service or
            ' diagnosis code; the LEFT JOIN to m_home keeps people without a home row, whose HOUSE
            ' is then null.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,B.SEX,BIRTH,APDATE,APTYPE,IFNULL(A.STATUS,'') AS STATUS,APTYPE_DESC_T,C.HOUSE,C.VILLAGE,C.CHANGWAT,C.AMPUR,C.TAMBON,PDX,DESC_THAI,DESC_ENG", _
            " m_appointment A JOIN m_service E ON(A.SEQ = E.SEQ) JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) " & _
            "JOIN l_aptype D ON(A.APTYPE = D.APTYPE_CODE) JOIN l_icd10 F ON(E.PDX = F.CODE)", _
            " WHERE APDATE = '" & tmpDATE_SERV & "' AND (A.STATUS_AF <> '8' AND E.STATUS_AF <> '8' )  ORDER BY  NAME,LNAME ")
        Else
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,B.SEX,BIRTH,APDATE,APTYPE,IFNULL(A.STATUS,'') AS STATUS,APTYPE_DESC_T,C.HOUSE,C.VILLAGE,C.CHANGWAT,C.AMPUR,C.TAMBON,PDX,DESC_THAI,DESC_ENG", _
            " m_appointment A JOIN m_service E ON(A.SEQ = E.SEQ) JOIN m_person B ON(A.PID = B.PID) LEFT JOIN m_home C ON(B.HID = C.HID) " & _
            "JOIN l_aptype D ON(A.APTYPE = D.APTYPE_CODE) JOIN l_icd10 F ON(E.PDX = F.CODE)", _
            " WHERE APDATE = '" & tmpDATE_SERV & "' AND (A.STATUS_AF <> '8' AND E.STATUS_AF <> '8' ) AND APTYPE = '" & tmpAPTYPE.Replace("\", "\\").Replace("'", "''") & "' ORDER BY  NAME,LNAME ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim item() As String = Nothing
        Dim drow As DataRow
        Dim lvi As ListViewItem
        Dim ii As String = ""
        Dim tmpstmp As String = ""
        Dim tmpBIRTH As String = ""

        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                drow = ds.Tables(0).Rows(i)
                ' Row numbers start at 1 and go into the hidden first column, which
                ' cmdPrint1_Click prints as FIELD3.
                ii = CStr(i + 1)
                lvi = ListView1.Items.Add(ii)
                If drow("PID") <> "" Then
                    lvi.SubItems.Add(drow("PID"))
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(drow("PRENAME")) Then
                    ' The name prefix is looked up from its code and placed directly before the
                    ' first name.
                    tmpstmp = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(drow("PRENAME"))
                End If
                lvi.SubItems.Add(tmpstmp & Decode(drow("NAME")) & " " & Decode(drow("LNAME")))
                ' A sex code of "1" gets the male label; any other value gets the female label.
                If drow("SEX") = "1" Then
                    lvi.SubItems.Add("ชาย")
                Else
                    lvi.SubItems.Add("หญิง")
                End If
                If IsDBNull(drow("BIRTH")) Then
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                ElseIf drow("BIRTH") <> "" Then
                    ' Adds 543 to the stored year before parsing with the current culture, the
                    ' reverse of the shift in ShowData, so '19900512' becomes '25330512'.
                    tmpBIRTH = CDbl(drow("BIRTH").ToString.Substring(0, 4) + 543) & drow("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then


                        Dim tmpDS As Date = Date.ParseExact(tmpBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim vOutYear As Integer = 0
                        Dim vOutMonth As Integer = 0
                        Dim vOutDay As Integer = 0
                        Dim vOutString As String = Nothing

                        If tmpDS < Date.Now Then

                            ' The elapsed time is turned into a Date counted from year 1, so Year
                            ' - 1 gives whole years of age. For someone born 30 years and 2 months
                            ' ago, DiffDT falls in year 31 and the age shown is 30.
                            Dim NowDiff As TimeSpan = Date.Now - tmpDS
                            Dim DiffDT As New Date(NowDiff.Ticks)

                            vOutYear = DiffDT.Year - 1
                            vOutMonth = DiffDT.Month - 1
                            vOutDay = DiffDT.Day - 1

                            vOutString = vOutYear.ToString

                        Else
                            vOutString = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' Only the year count reaches the column; a birth date not in the past
                        ' leaves vOutYear at 0, so 0 is shown.
                        lvi.SubItems.Add(vOutYear)
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่มีข้อมูล")
                End If

                ' Null HOUSE comes from the LEFT JOIN finding no m_home row, and gets a fixed
                ' out-of-area label instead of an address.
                If IsDBNull(drow("HOUSE")) Then
                    lvi.SubItems.Add("นอกเขตรับผิดชอบฯ")
                Else
                    ' The village number goes through CInt so "03" prints as 3. The tambon name is
                    ' looked up from the joined changwat, ampur and tambon codes.
                    lvi.SubItems.Add(drow("HOUSE") & " หมู่ " & CInt(drow("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(drow("CHANGWAT") & drow("AMPUR") & drow("TAMBON")))
                End If
                If Not IsDBNull(drow("APTYPE_DESC_T")) And drow("APTYPE_DESC_T") <> "" Then
                    lvi.SubItems.Add(drow("APTYPE_DESC_T"))
                Else
                    lvi.SubItems.Add("")
                End If

                If Not IsDBNull(drow("PDX")) Then
                    ' vICD10TH set to "1" shows the Thai diagnosis description; any other value
                    ' shows the English one.
                    If vICD10TH = "1" Then
                        lvi.SubItems.Add(drow("PDX") & " " & drow("DESC_THAI"))
                    Else
                        lvi.SubItems.Add(drow("PDX") & " " & drow("DESC_ENG"))
                    End If
                Else
                    lvi.SubItems.Add("")
                End If

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ' A click can change check boxes, so the patient list is rebuilt from the checked types.
        ListviewAction()
    End Sub
    Private Sub cmdPrint1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint1.Click
        Dim table1 As New DataTable 'For Report
        table1.Clear()
        Dim column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim column5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        table1.Columns.Add(column1)
        table1.Columns.Add(column2)
        table1.Columns.Add(column3)
        table1.Columns.Add(column4)
        table1.Columns.Add(column5)
        table1.Columns.Add(column6)
        table1.Columns.Add(column7)
        table1.Columns.Add(column8)
        table1.Columns.Add(column9)
        table1.Columns.Add(column10)
        ' Each ListView1 row becomes one report row. The sex column (SubItems 3) is not copied and
        ' FIELD10 is left empty.
        For i As Integer = 0 To ListView1.Items.Count - 1
            Dim lvi As ListViewItem = ListView1.Items(i)
            dsRpt.Tables.Clear()
            Dim row As DataRow = table1.NewRow
            ' Every row carries the same header text, with the short facility prefix expanded to
            ' the full facility type name.
            row("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' Printed as day, full month name and year in the current culture.
            row("FIELD2") = "วันที่นัดหมาย : " & CDate(txtDATE_SERV.Text).ToString("d MMMM yyyy")
            row("FIELD3") = lvi.SubItems(0).Text
            row("FIELD4") = lvi.SubItems(1).Text
            row("FIELD5") = lvi.SubItems(2).Text
            row("FIELD6") = lvi.SubItems(4).Text
            row("FIELD7") = lvi.SubItems(5).Text
            row("FIELD8") = lvi.SubItems(6).Text
            row("FIELD9") = lvi.SubItems(7).Text
            table1.Rows.Add(row)

        Next
        dsRpt.Tables.Clear()
        dsRpt.Tables.Add(table1)
        Dim rpt As New frmReportView
        Dim CurrentParameter As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        rpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptAppoint.rdlc"
        rpt.ReportViewer1.LocalReport.DataSources.Clear()

        ' This name must match the dataset name that rptAppoint.rdlc expects, or the report cannot
        ' bind its data.
        CurrentReportDataSource.Name = "DataSet20F"

        CurrentReportDataSource.value = dsRpt.Tables(0)
        rpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rpt.ShowDialog()

        End If
    End Sub
End Class
