' Lists people who have lab records with no result yet, one row per person, and lets the user pick
' one. Load builds the list columns and starts Timer1, whose first tick runs Showdata once.
' Showdata queries lab rows joined to the person and lab-price tables, sorted by the chosen radio
' button, and hands them to DisplayData2. DisplayData2 decodes the encoded CID and name fields
' into the ListView and builds a parallel report table in dsRpt. Clicking a row stores its PID in
' ModVariable.pPID and closes the form, so the caller reads the choice from that shared variable.
Imports System.Environment
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Reporting.WinForms
Imports System.Security

Public Class frmLAB_no_result
    ''' <summary>
    ''' Receives the report table built by DisplayData2; it is emptied on each loop pass and gets
    ''' the finished table only after every row is processed.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpAll As Integer = 0
    Dim CurrentReportDataSource As Object = New ReportDataSource
    Private Sub frmLAB_no_result_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            ' Width 0 hides HN, but a HN sub-item is still added for every row, so later columns
            ' keep their positions.
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Left)

        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Loading from the timer rather than directly in Load lets the form appear before the
        ' query runs.
        Timer1.Enabled = True

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer is disabled after Showdata returns, so this handler does its work once per
        ' enable and the new interval has no lasting effect.
        Timer1.Interval = 100
        Showdata()


        Timer1.Enabled = False
    End Sub
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet

        Dim orderby_Str As String = ""
        ' If no radio button is checked, orderby_Str stays empty and rows come back in whatever
        ' order the database returns.
        If RadioButton1.Checked = True Then
            orderby_Str = " ORDER BY B.NAME "
        ElseIf RadioButton2.Checked = True Then
            orderby_Str = " ORDER BY DATE_SERV DESC "
        ElseIf RadioButton3.Checked = True Then
            orderby_Str = " ORDER BY DATE_SERV  "
        End If

        ' The third argument carries the filter plus GROUP BY and ORDER BY. IFNULL makes NULL and
        ' blank LABRESULT both count as missing, and grouping on B.PID collapses a person with
        ' several such lab rows into one row.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,B.CID,PRENAME,NAME,LNAME,DATE_SERV", "m_lab A JOIN m_person B ON(A.PID = B.PID) JOIN l_labprice C ON(A.LAB_CODE = C.LAB_CODE) ", " WHERE A.STATUS_AF <> '8'  AND IFNULL(LABRESULT,'') = ''  GROUP BY B.PID  " & orderby_Str & "")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count is formatted with a thousands separator, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ' DisplayData2 is skipped when there are no rows, so the old list must be cleared
            ' here.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"

        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim ListFile() As String = Nothing
        Dim PT_Path As String = ""

        Dim dc1 As DataColumn
        Dim dc3 As DataColumn
        Dim dc4 As DataColumn
        Dim dc5 As DataColumn
        Dim dc6 As DataColumn
        Dim dc7 As DataColumn
        Dim dc8 As DataColumn
        Dim dc9 As DataColumn
        Dim dc10 As DataColumn
        Dim dc11 As DataColumn
        Dim dc12 As DataColumn
        Dim dc13 As DataColumn
        Dim dc14 As DataColumn
        Dim dc15 As DataColumn
        Dim dc16 As DataColumn

        Dim dr As DataRow
        Dim dr1 As DataRow
        Dim dt As DataTable
        Dim item As ListViewItem
        Dim ErrTxt As String = ""
        Dim i_pcu As String
        Dim vHn As String
        Dim vCid As String
        Dim Sex As String = ""
        Dim vName As String
        Dim vAddress As String
        Dim Chk_F22 As String = ""
        Dim vdate_serv As String


        i_pcu = ""
        vCid = ""
        vName = ""
        vAddress = ""
        vdate_serv = ""

        ''*** สร้างใส่ data ลง Datatable
        dt = New DataTable
        ' Fifteen string columns FIELD1 to FIELD15 are added below; the loop fills only FIELD1 to
        ' FIELD8.
        dt.Clear()


        dc1 = New DataColumn("FIELD1", Type.GetType("System.String"))

        dc3 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc15 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dc16 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dt.Columns.Add(dc1)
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
        'รายการผลตรวจทางห้องปฏิบัติการ


        Try
            ListView2.Items.Clear()

            ListView2.BeginUpdate()
            Dim str As String = ""




            Dim j As Integer = 0
            For j = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(j)
                dsRpt.Tables.Clear()
                Dim dr0 As DataRow = dt.NewRow

                ' The PID becomes the item's own text, which ListView2_Click reads back as
                ' sub-item 0.
                item = ListView2.Items.Add(dr("PID"))

                If Not IsDBNull(dr("HN")) Then
                    item.SubItems.Add(dr("HN"))
                Else
                    item.SubItems.Add("-")

                End If
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' If decoding throws, the cell shows an error text and the report gets an
                        ' empty CID instead of the whole load failing.
                        item.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        vCid = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        vCid = ""
                    End Try
                Else
                    item.SubItems.Add("-")

                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The prename code is looked up as text and prefixed to the first name with no
                    ' space between them.
                    str = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else
                    str = ""
                End If
                ' An exception while decoding either NAME or LNAME replaces the entire name cell
                ' with the error text.
                Try
                    item.SubItems.Add(str & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    vName = str & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    vName = ""
                End Try

                item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID")))

                If Not IsDBNull(dr("DATE_SERV")) Then
                    If dr("DATE_SERV") <> "" Then
                        ' DATE_SERV is read as yyyyMMdd text. The first four characters are turned
                        ' into a number and increased by 543, for example 2000 + 543 = 2543, then
                        ' joined with characters five to eight. The result is parsed under the
                        ' current culture and shown as day, short month and year.
                        item.SubItems.Add(Date.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("")
                End If
                ' Rows at even indexes (the first, third and so on) are shaded to make the list
                ' easier to read.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ''*** แบบรายงานยังไม่ส่งผลทางห้อง
                dr0("FIELD1") = "ตารางแสดงรายชื่อประชากรในเขตรับผิดชอบที่ซ้ำซ้อนกับหน่วยบริการอื่น"
                ' The report header takes vHname and replaces the short Thai unit abbreviation
                ' with its full wording.
                dr0("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr0("FIELD3") = dr("PID")
                dr0("FIELD4") = dr("HN")
                dr0("FIELD5") = vCid
                dr0("FIELD6") = vName
                dr0("FIELD7") = Sex
                dr0("FIELD8") = vAddress
                dt.Rows.Add(dr0)

            Next

            dsRpt.Tables.Add(dt)

            ListView2.EndUpdate()

        Catch ex As Exception
            ' Any exception in the loop stops filling at that row and is reported in one message
            ' box.
            MessageBox.Show(ex.Message & ErrTxt & PT_Path, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Dim item As ListViewItem
        ' If several items are selected, the last one's PID is kept. The form then closes either
        ' way, even with no selection.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            item = ListView2.SelectedItems(i)
            ModVariable.pPID = item.SubItems.Item(0).Text
        Next
        Me.Close()
    End Sub


End Class
