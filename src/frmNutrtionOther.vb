' Lists the my_fp service records of the person in the shared pPID and lets the user pick one to
' hand back. Load sets up the list columns and starts Timer1, whose tick calls Showdata once.
' Showdata queries my_fp joined to m_person and passes the rows to DisplayData2. DisplayData2
' fills ListView2 and builds a matching string table in dsRpt. Clicking a row writes its PID back
' to pPID and closes the form.
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Public Class frmNutrtionOther
    ''' <summary>
    ''' Holds the single report table that DisplayData2 rebuilds on each load.
    ''' </summary>
    Dim dsRpt As DataSet = New DataSet
    Dim dsRpt2 As DataSet = New DataSet
    Dim tmpAll As Integer = 0
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Private Sub frmNutrtionOther_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        With ListView2
            ' The first five columns have zero width, so PID, HN, CID, name and address stay in
            ' each item but are hidden. The subitem order in DisplayData2 must match this column
            ' order.
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 0, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("ประเภภทการคุมกำเนิด", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่ได้รับ", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loading is deferred to Timer1's tick so the form can appear before the query runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Showdata()

        Cursor.Current = Cursors.WaitCursor
        ' pPID is escaped by doubling backslashes and then single quotes. Rows come back newest
        ' first by DATE_SERV.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,DATE_SERV,A.FPPLACE,FPTYPE", "my_fp A JOIN m_person B ON(A.CID = B.CID) ", " WHERE PID = '" & Replace(Replace(pPID, "\", "\\"), "'", "''") & "' ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count uses thousands separators, e.g. 1234 rows shows as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds one list item and one report row per result row. Both use the same decoded CID, name,
    ''' address and place, so the list and the report agree.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        '-----------สร้างตารางชั่วคราว----------------
        Dim str As String()

        Dim DtColF As DataColumn
        Dim DtColF2 As DataColumn

        Dim DtColF3 As DataColumn
        Dim DtColF4 As DataColumn
        Dim DtColF5 As DataColumn
        Dim DtColF6 As DataColumn
        Dim DtColF7 As DataColumn
        Dim DtColF8 As DataColumn
        Dim DtColF9 As DataColumn
        Dim DtColF10 As DataColumn
        Dim DtColF11 As DataColumn
        Dim DtColF12 As DataColumn
        Dim DtColF13 As DataColumn
        Dim DtColF14 As DataColumn
        Dim DtColF15 As DataColumn
        Dim Rw As DataRow
        Dim NewRow As DataRow
        Dim DtTab As DataTable
        Dim Lvi As ListViewItem
        Dim txtHONO As String = ""
        Dim txtHONAME As String = ""
        Dim txtHNO As String = ""

        '----------------
        Dim txtCID As String = ""
        Dim txtNAME As String = ""
        Dim DeCID As String = ""
        Dim ADDRESS As String = ""
        Dim txtHOSPITALVM As String = ""
        Dim NewPerson As String = ""

        DtTab = New DataTable
        DtTab.Clear()

        ' Fifteen string columns are created, but only FIELD1 to FIELD8 are filled below.
        DtColF = New DataColumn("FIELD1", Type.GetType("System.String"))
        DtColF2 = New DataColumn("FIELD2", Type.GetType("System.String"))

        DtColF3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        DtColF4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        DtColF5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        DtColF6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        DtColF7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        DtColF8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        DtColF9 = New DataColumn("FIELD9", Type.GetType("System.String"))

        DtColF10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        DtColF11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        DtColF12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        DtColF13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        DtColF14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        DtColF15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        DtTab.Columns.Add(DtColF)
        DtTab.Columns.Add(DtColF2)
        DtTab.Columns.Add(DtColF3)
        DtTab.Columns.Add(DtColF4)
        DtTab.Columns.Add(DtColF5)

        DtTab.Columns.Add(DtColF6)
        DtTab.Columns.Add(DtColF7)
        DtTab.Columns.Add(DtColF8)
        DtTab.Columns.Add(DtColF9)

        DtTab.Columns.Add(DtColF10)
        DtTab.Columns.Add(DtColF11)
        DtTab.Columns.Add(DtColF12)
        DtTab.Columns.Add(DtColF13)
        DtTab.Columns.Add(DtColF14)
        DtTab.Columns.Add(DtColF15)

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For row1 As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Rw = ds.Tables(0).Rows(row1)
                ' dsRpt is emptied on every pass, and DtTab is added only after the loop, so dsRpt
                ' ends up holding just this table.
                dsRpt.Tables.Clear()
                NewRow = DtTab.NewRow()

                Lvi = ListView2.Items.Add(Rw("PID"))

                If IsDBNull(Rw("HN")) = False Then
                    Lvi.SubItems.Add(Rw("HN"))
                Else
                    Lvi.SubItems.Add("-")
                End If
                If IsDBNull(Rw("CID")) = False Then
                    Try
                        ' If Decode throws, the list shows the error placeholder text and the
                        ' report gets an empty CID.
                        Lvi.SubItems.Add(Decode(Rw("CID")))
                        DeCID = Decode(Rw("CID"))
                    Catch ex1 As Exception
                        Lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        DeCID = ""
                    End Try
                Else
                    Lvi.SubItems.Add("-")
                End If

                If IsDBNull(Rw("PRENAME")) = False Then
                    txtNAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Rw("PRENAME"))
                End If
                Try
                    Lvi.SubItems.Add(txtNAME & Decode(Rw("NAME")) & " " & Decode(Rw("LNAME")))
                    NewPerson = txtNAME & Decode(Rw("NAME")) & " " & Decode(Rw("LNAME"))
                Catch ex1 As Exception
                    Lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    NewPerson = ""
                End Try

                ADDRESS = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(Rw("PID"))
                Lvi.SubItems.Add(ADDRESS)

                ' The title is rewritten for every row, so it ends up naming the person from the
                ' last row.
                Me.Text = "ข้อมูลการรับบริการคุมกำเนิดของ " & NewPerson
                If Rw("DATE_SERV") <> "" Then
                    ' CDbl turns the first four digits into a number so 543 can be added, e.g.
                    ' 20230115 becomes 25660115 and is formatted as d MMM yyyy with 2566 as the
                    ' year.
                    Lvi.SubItems.Add(Date.ParseExact(CStr(CDbl(Rw("DATE_SERV").ToString.Substring(0, 4)) + 543) & Rw("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    Lvi.SubItems.Add("")
                End If

                If IsDBNull(Rw("FPTYPE")) = False Then
                    ' FPTYPE codes 1 to 9 each map to a fixed label. An empty code, like a null
                    ' one, shows a dash.
                    Select Case Rw("FPTYPE")
                        Case "1"
                            Lvi.SubItems.Add("ยาเม็ด")
                        Case "2"
                            Lvi.SubItems.Add("ยาฉีด")
                        Case "3"
                            Lvi.SubItems.Add("ห่วงอนามัย")
                        Case "4"
                            Lvi.SubItems.Add("ยาฝัง")
                        Case "5"
                            Lvi.SubItems.Add("ถุงยาง")
                        Case "6"
                            Lvi.SubItems.Add("หมันชาย")
                        Case "7"
                            Lvi.SubItems.Add("หมันหญิง")
                        Case "8"
                            Lvi.SubItems.Add("นับระยะ")
                        Case "9"
                            Lvi.SubItems.Add("ไม่คุม")
                        Case ""
                            Lvi.SubItems.Add("-")
                    End Select
                Else
                    Lvi.SubItems.Add("-")
                End If


                txtHOSPITALVM = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Rw("FPPLACE"))

                Lvi.SubItems.Add(txtHOSPITALVM)

                ' Indexes 0, 2, 4 and so on get the tint, giving alternating row colours.
                If Lvi.Index Mod 2 = 0 Then
                    Lvi.BackColor = Color.MintCream

                End If

                NewRow("FIELD1") = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบที่ซ้ำซ้อนกับหน่วยบริการอื่น"
                ' FIELD1 and FIELD2 repeat the same title and unit name on every row. Here the
                ' short form in vHname is replaced by its full form.
                NewRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

                NewRow("FIELD3") = Rw("PID")
                NewRow("FIELD4") = Rw("HN")


                NewRow("FIELD5") = DeCID
                NewRow("FIELD6") = NewPerson
                NewRow("FIELD7") = ADDRESS

                NewRow("FIELD8") = txtHOSPITALVM

                DtTab.Rows.Add(NewRow)
            Next
            dsRpt.Tables.Add(DtTab)
            ListView2.EndUpdate()
        Catch ex As Exception
            ' Any exception inside the loop stops the fill and shows its message.
            MessageBox.Show(ex.Message & txtHNO & txtHONAME, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Enabled is cleared right after Showdata, so loading happens once per form. The new
        ' interval is set only after the first tick has fired.
        Timer1.Interval = 100
        Showdata()
        Timer1.Enabled = False
    End Sub

    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        ' If several items are selected, the last one's PID wins. With none selected, pPID keeps
        ' its prior value and the form still closes.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1

            Dim lvi As ListViewItem = ListView2.SelectedItems(i)
            pPID = lvi.SubItems(0).Text
        Next
        Me.Close()

    End Sub
End Class
