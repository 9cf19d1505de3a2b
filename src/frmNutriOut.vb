' Shows a pick list of my_nutrition service records that have no matching m_nutrition row for the
' same person and service date, and hands back the chosen record's ROWID through pROWID. Load
' builds the columns and starts Timer1. The first tick calls Showdata once, which runs the query,
' fills the ListView through DisplayData2 and updates the count label. Clicking a row stores its
' hidden ROWID and closes the form.
Imports System.Globalization

Public Class frmNutriOut
#Region "ListView"

    'เอาข้อมูลของ ListView หลัก
    Private Sub frmNutriOut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Eight columns in the same order that DisplayData2 adds subitems. ROWID and the raw
        ' yyyyMMdd service date get width 0, so they are kept but hidden.
        With ListView2
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่ได้รับ", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Loading is deferred to Timer1_Tick so the query runs after this handler returns.
        Timer1.Enabled = True
    End Sub
    'เอาข้อมูลใส่ ListView หลัก
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor
        ' The LEFT JOIN plus C.PID IS NULL keeps only rows with no m_nutrition entry for the same
        ' PID and DATE_SERV, and GROUP BY B.PID leaves one row per person.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.NUTRITIONPLACE,A.DATE_SERV", _
                                                    "my_nutrition A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_nutrition C ON(B.PID = C.PID AND A.DATE_SERV = C.DATE_SERV ) ", _
                                                    " WHERE DISCHARGE = '9' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5') AND C.PID IS NULL GROUP BY B.PID ORDER BY B.NAME")
        'เอาข้อมูลใส่ ListView หลัก
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The #,##0 format adds group separators, so 1234 rows show as 1,234.
            Label17.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0").ToString + " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
        Cursor.Current = Cursors.Default
    End Sub
    'เอาข้อมูลเฉพาะที่ต้องการใส่ ListView หลัก 
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Splitstring As String() = Nothing
        Dim dr As DataRow
        Dim item As ListViewItem
        Dim ID As String = ""
        Dim CID As String = ""
        Dim TitleName As String = ""
        Dim FullName As String = ""
        Dim BDate As String = ""
        Dim Hospital As String = ""
        Dim TypeDischarge As String = ""
        Dim P_Address As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For index As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(index)

                'ทำ ListView
                item = ListView2.Items.Add(dr.Item("ROWID"))
                'IsDBNull = ตรวจสอบข้อมูลสูญหาย เนื่องจาก ROWID MYSQL อาจมีการเพิ่มและ DELETE ข้อมูลทำให้ Database ไม่React กัน
                '###################################ใส่ข้อมูลใน ListView###################################################################
                If Not IsDBNull(dr("PID")) Then
                    item.SubItems.Add(dr("PID"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("CID")) Then
                    Try
                        ' If decoding throws, the cell shows an error text and CID is reset
                        ' instead of aborting the whole list.
                        item.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        CID = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        CID = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If

                'ใช้โครงสร้าง if เพราะว่า หากเจอข้อมูลสูญหาย หรือที่เรียกกันว่าข้อมูลแห้ง แล้วข้อมูลตัวผิดจะถูกดึงเป็น Null แล้วเอามาเปรียบ Care จะติด Error เพราะฉะนั้นเราใส่ Condition ยกเว้นข้อมูลสูญหายไว้
                If Not IsDBNull(dr("PRENAME")) Then
                    TitleName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                'ถ้าข้อมูลสูญหาย
                'ใส่ Except
                'คำนำหน้าให้มันบอกชัดว่าคำนำหน้านี้
                Try
                    item.SubItems.Add(TitleName + ModEnCrypt.Decode(dr("NAME")) + " " + ModEnCrypt.Decode(dr("LNAME")))
                    FullName = TitleName + ModEnCrypt.Decode(dr("NAME")) + " " + ModEnCrypt.Decode(dr("LNAME"))

                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    FullName = ""
                End Try

                P_Address = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dr("PID"))

                Hospital = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("NUTRITIONPLACE"))
                item.SubItems.Add(P_Address)
                If dr("DATE_SERV") <> "" Then
                    item.SubItems.Add(dr("DATE_SERV"))
                    ' Adds 543 to the four-digit year, since VB converts the Substring to a number
                    ' for +. For example, 20200115 gives 2563 & 0115 = 25630115, which is parsed
                    ' as yyyyMMdd in the current culture and shown as d MMM yyyy.
                    item.SubItems.Add(Date.ParseExact((dr("DATE_SERV").ToString.Substring(0, 4) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If
                item.SubItems.Add(Hospital)
                ' Tints rows at index 0, 2, 4 and so on for alternating shading.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' Any failure stops the loop, and rows already added stay in the list.
            MessageBox.Show(ex.Message + TypeDischarge + BDate, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Interval only matters for later ticks; the timer is disabled after the first one, so
        ' Showdata runs once.
        Timer1.Interval = 100
        Showdata()
        Timer1.Enabled = False
    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ' With several selected rows, the last one's ROWID wins. With none, pROWID keeps its
        ' previous value and the form still closes.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView2.SelectedItems(i)
            pROWID = item.SubItems(0).Text
        Next
        Me.Close()
    End Sub
End Class
