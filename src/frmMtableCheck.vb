''' <summary>
''' Lists each table named in l_table43 with its record counts and date range. Loading the form sets
''' up seven columns in a details view. Clicking Process reads each table name and its date field,
''' runs one aggregate query on the table named "m_" plus that name, and adds one row per table.
''' Rows are appended without clearing the list, so each click adds another set. Even-indexed rows
''' are shaded Honeydew.
''' </summary>
Public Class frmMtableCheck

    Private Sub frmMtableCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The column order matches the order in which cmdProcess_Click adds sub-items: table,
        ' three counts, date field name, earliest date, latest date.
        With ListView1
            .Columns.Add("แฟ้ม", 150, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูลงทั้งหมด", 130, HorizontalAlignment.Right)
            .Columns.Add("จำนวนข้อมูลที่ไม่ผ่าน", 130, HorizontalAlignment.Right)
            .Columns.Add("จำนวนข้อมูลที่ยกเลิก", 130, HorizontalAlignment.Right)
            .Columns.Add("ฟิลด์วันที่ตรวจสอบ", 130, HorizontalAlignment.Center)
            .Columns.Add("วันทีเริ่มต้น", 130, HorizontalAlignment.Center)
            .Columns.Add("วันทีล่าสุด", 130, HorizontalAlignment.Center)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Dim WherePid As String = ""
        Dim SelectF As String = ""
        Dim ds As DataSet
        Dim ds1 As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,DATE_CHECK", "l_table43", "ORDER BY m_TABLE")
        ' If l_table43 has no rows, nothing is added to the list.
        If ds.Tables(0).Rows.Count > 0 Then
            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                WherePid = "m_" & ds.Tables(0).Rows(n)("M_TABLE")
                SelectF = (ds.Tables(0).Rows(n)("DATE_CHECK"))
                ' C_COUNT counts rows whose STATUS_AF is not '8', N_COUNT those equal to '0', and
                ' D_COUNT those equal to '8'. The date field name from DATE_CHECK is placed
                ' directly into MAX and MIN. No WHERE clause is passed.
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(CASE WHEN STATUS_AF <> '8' THEN ROWID END) AS C_COUNT,COUNT(CASE WHEN STATUS_AF = '0' THEN ROWID END) AS N_COUNT,COUNT(CASE WHEN STATUS_AF = '8' THEN ROWID END) AS D_COUNT,MAX(" & SelectF & ") AS DATECHECK,MIN(" & SelectF & ") AS DATECHECK2 ", WherePid, "")
                If ds1.Tables(0).Rows.Count > 0 Then
                    Dim listItem As New ListViewItem()
                    Dim sfDateMin As String
                    Dim sfDateMax As String
                    Dim dDate As Date
                    Dim count As Integer
                    ' This must be False so that the per-sub-item BackColor values set below take
                    ' effect.
                    listItem.UseItemStyleForSubItems = False

                    listItem.Text = ds.Tables(0).Rows(n)("M_TABLE")

                    ' For example, a count of 12345 is shown as "12,345".
                    listItem.SubItems.Add(CType(ds1.Tables(0).Rows(0)("C_COUNT"), Integer).ToString("#,##0"))
                    listItem.SubItems.Add(CType(ds1.Tables(0).Rows(0)("N_COUNT"), Integer).ToString("#,##0"))
                    listItem.SubItems.Add(CType(ds1.Tables(0).Rows(0)("D_COUNT"), Integer).ToString("#,##0"))

                    listItem.SubItems.Add(SelectF)

                    ' Each branch adds exactly two sub-items, so every row has seven cells, which
                    ' the coloring loop indexes as 0 to 6.
                    If CType(ds1.Tables(0).Rows(0)("C_COUNT"), Integer) > 0 Then
                        If ds1.Tables(0).Rows(0)("DATECHECK2").ToString.Length >= 8 Then
                            ' The first four characters are read as a year and 543 is added, then
                            ' the MMdd part is appended. For example, "20240115" becomes
                            ' "25670115", which is parsed with the current culture. Values shorter
                            ' than eight characters show the error text instead.
                            dDate = Date.ParseExact((CType(ds1.Tables(0).Rows(0)("DATECHECK2").ToString.Substring(0, 4), Double) + 543) & ds1.Tables(0).Rows(0)("DATECHECK2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            sfDateMin = dDate.ToString("dd/MM/yyyy")
                            listItem.SubItems.Add(sfDateMin)
                        Else
                            listItem.SubItems.Add("ข้อมูลผิดพลาด!!!")
                        End If
                        If ds1.Tables(0).Rows(0)("DATECHECK").ToString.Length >= 8 Then
                            dDate = Date.ParseExact((CType(ds1.Tables(0).Rows(0)("DATECHECK").ToString.Substring(0, 4), Double) + 543) & ds1.Tables(0).Rows(0)("DATECHECK").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            sfDateMax = dDate.ToString("dd/MM/yyyy")
                            listItem.SubItems.Add(sfDateMax)
                        Else
                            listItem.SubItems.Add("ข้อมูลผิดพลาด!!!")
                        End If
                    Else
                        listItem.SubItems.Add("-")
                        listItem.SubItems.Add("-")
                    End If
                    ListView1.Items.Add(listItem)

                    For count = 0 To ListView1.Items.Count - 1

                        ' Rows at even list positions get the Honeydew background on the item and
                        ' on all seven cells.
                        If listItem.Index Mod 2 = 0 Then
                            listItem.BackColor = Color.Honeydew
                            listItem.SubItems(0).BackColor = Color.Honeydew
                            listItem.SubItems(1).BackColor = Color.Honeydew
                            listItem.SubItems(2).BackColor = Color.Honeydew
                            listItem.SubItems(3).BackColor = Color.Honeydew
                            listItem.SubItems(4).BackColor = Color.Honeydew
                            listItem.SubItems(5).BackColor = Color.Honeydew
                            listItem.SubItems(6).BackColor = Color.Honeydew
                        End If
                    Next
                    ListView1.Refresh()
                End If
            Next
        End If
    End Sub
End Class
