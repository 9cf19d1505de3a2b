' Builds postnatal home-visit reports for either mothers or newborns, chosen by the shared flag
' vMCH: "1" selects mothers through m_labor, and any other value selects newborns through
' m_newborn. Pressing Process fills ListView1 with up to four count rows (the target, then visits
' 1 to 3), split by area and nationality. It then blanks the stored visit-date columns, rewrites
' them from matched community-service records, and reloads the per-person list into ListView2
' through ShowData and DisplayData. DisplayData also builds the table kept in dsRpt, which the two
' print buttons pass to a local RDLC report in frmReportView; cmdPrintReport1 first rebuilds dsRpt
' from ListView1. Dates move between the pickers and the database by shifting the year by 543 in
' each direction.
Option Strict Off
Option Explicit On

Imports Microsoft.Reporting.WinForms
Imports System.Globalization
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient

Public Class frmMCHvisit

    ''' <summary>
    ''' Holds the table the report viewers read. DisplayData and cmdPrintReport1 each empty it and
    ''' add their own table, so it reflects whichever of the two last filled it.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' One ReportDataSource shared by both print handlers. It is typed as Object, so its Name and
    ''' Value are set through late binding, which Option Strict Off allows.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource

    ''' <summary>
    ''' เมื่อเรียก Class นี้ในหน้า Form ที่ใช้งาน
    ''' </summary>
    Private Sub frmMCHvisit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both print buttons stay off until Process produces data. cmdProcess_Click enables the
        ' summary print, and ShowData enables the name-list print.
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        ' vMCH is set outside this form. "1" selects the mother report and any other value selects
        ' the newborn report; Process, ShowData, DisplayData and the summary print branch on it
        ' the same way.
        If vMCH = "1" Then
            Me.Text = "รายงานการเยี่ยมมารดาหลังคลอด"
        Else
            Me.Text = "รายงานการเยี่ยมทารกหลังคลอด"
        End If

        ' Summary grid: a label column, then in-area, out-of-area, foreign and total counts.
        ' cmdPrintReport1 reads these five cells by position, so their order must not change.
        With ListView1
            .Columns.Add("รายการ", 300, HorizontalAlignment.Left)
            .Columns.Add("ในเขต", 100, HorizontalAlignment.Right)
            .Columns.Add("นอกเขต", 100, HorizontalAlignment.Right)
            .Columns.Add("ต่างด้าว", 100, HorizontalAlignment.Right)
            .Columns.Add("รวม", 100, HorizontalAlignment.Right)
        End With

        ' Details view is required for the column headers and subitems to show.
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Per-person grid filled by DisplayData. Subitems are added there in exactly this column
        ' order, so a column added here needs a matching SubItems.Add in DisplayData.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 60, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Left)
            .Columns.Add("ครรภ์ที่", 60, HorizontalAlignment.Center)
            .Columns.Add("วันที่คลอด", 100, HorizontalAlignment.Center)

            .Columns.Add("เยี่ยมครั้งที่ 1", 120, HorizontalAlignment.Center)
            .Columns.Add("เยี่ยมครั้งที่ 2", 120, HorizontalAlignment.Center)
            .Columns.Add("เยี่ยมครั้งที่ 3", 120, HorizontalAlignment.Center)
        End With


        ListView2.View = View.Details
        ListView2.GridLines = True

    End Sub
    ''' <summary>
    ''' Runs the whole report for the picked delivery-date range. Four aggregate queries feed
    ''' ListView1 in order (target, visit 1, visit 2, visit 3). After the third-visit row, the
    ''' stored visit dates are rebuilt and the name list is reloaded.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        ' Shows a wait cursor while the queries and updates run; it is reset at the end of the
        ' method.
        Cursor.Current = Cursors.WaitCursor

        ' Only the summary grid is cleared here. ListView2 is cleared later by DisplayData or
        ' ShowData.
        ListView1.Items.Clear()

        If vMCH = "1" Then

            ' Target row for mothers: distinct PIDs in m_labor joined to m_person, with neither
            ' status flag '8', delivered within the range, TYPEAREA not '2' and DISCHARGE '9'.
            ' TAGET counts every PID passing the WHERE. C1 to C3 add area, nationality and BTYPE
            ' tests, so TAGET can exceed C1+C2+C3. Picker dates are formatted yyyyMMdd, and Option
            ' Strict Off lets 543 be subtracted from the year text. For example, 25670315 becomes
            ' 2024 & 0315 = 20240315, compared unquoted with BDATE.
            Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                         "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C1," & _
                                                                         "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C2," & _
                                                                         "COUNT(DISTINCT(CASE WHEN  NATION <> '099' AND BTYPE <> '6' THEN A.PID END)) AS C3", _
                                                                         " m_labor A " & _
                                                                         "JOIN m_person B ON(A.PID = B.PID)", " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' ")
            ' A row is added only when the query returned one; its first row holds all four
            ' counts.
            If dsData.Tables(0).Rows.Count > 0 Then
                ' A target result is enough to allow printing the summary.
                cmdPrintReport1.Enabled = True
                Dim item As New ListViewItem
                ' With this off, each subitem keeps its own style, so the per-subitem BackColor
                ' settings below take effect instead of the item's style covering every cell.
                item.UseItemStyleForSubItems = False

                item.Text = "เป้าหมาย"
                ' Counts are converted with CInt and shown with thousands separators; for example,
                ' 1234 becomes "1,234". cmdPrintReport1 copies these formatted strings, not the
                ' numbers.
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                ' TAGET goes in the last column, the total.
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))

                ListView1.Items.Add(item)
                ' Shading depends only on this item's own index: an even index gets Honeydew on
                ' the item and all five cells. With all four rows present, rows 0 and 2 are
                ' shaded. The loop repeats the same test once per item in the grid.
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.Honeydew
                        item.SubItems(0).BackColor = Color.Honeydew
                        item.SubItems(1).BackColor = Color.Honeydew
                        item.SubItems(2).BackColor = Color.Honeydew
                        item.SubItems(3).BackColor = Color.Honeydew
                        item.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ' Repaints the grid so the new row and its colours show while the remaining
                ' queries run.
                ListView1.Refresh()
            End If


            ' Visit-1 row: the same four counts, but a PID counts only if it also has a
            ' community-service record with a visit-1 code whose date equals a postnatal PPCARE
            ' for the same PID and gravida. Service dates run from the range start to 45 days past
            ' the range end, so a visit shortly after a delivery late in the range still counts.
            ' For example, an end date of 31 March lets visits up to 15 May count.
            Dim dsData1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C1," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C2," & _
                                                                          "COUNT(DISTINCT(CASE WHEN  NATION <> '099' AND BTYPE <> '6' THEN A.PID END)) AS C3", _
                                                                          " m_labor A " & _
                                                                          "JOIN m_person B ON(A.PID = B.PID) " & _
                                                                          "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                          "JOIN m_postnatal D ON(A.PID = D.PID AND C.DATE_SERV = D.PPCARE AND A.GRAVIDA = D.GRAVIDA)", _
                                                                          " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.AddYears(-543).AddDays(45).ToString("yyyyMMdd") & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' AND COMSERVICE IN('1A210','1A211','1A212') ")
            ' The row is skipped when the query returns no row, which would shift the later rows
            ' up one index and change their shading.
            If dsData1.Tables(0).Rows.Count > 0 Then
                Dim item1 As New ListViewItem
                item1.UseItemStyleForSubItems = False
                ' Row label reads "postnatal mother visit, time 1"; cmdPrintReport1 copies it into
                ' the report as the measure name.
                item1.Text = "เยี่ยมมารดาหลังคลอด ครั้งที่ 1"
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))
                ListView1.Items.Add(item1)
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item1.Index Mod 2 = 0 Then
                        item1.BackColor = Color.Honeydew
                        item1.SubItems(0).BackColor = Color.Honeydew
                        item1.SubItems(1).BackColor = Color.Honeydew
                        item1.SubItems(2).BackColor = Color.Honeydew
                        item1.SubItems(3).BackColor = Color.Honeydew
                        item1.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            End If

            ' Visit-2 row: identical to the visit-1 query apart from its COMSERVICE code list.
            Dim dsData2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C1," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C2," & _
                                                                          "COUNT(DISTINCT(CASE WHEN  NATION <> '099' AND BTYPE <> '6' THEN A.PID END)) AS C3", _
                                                                          " m_labor A " & _
                                                                          "JOIN m_person B ON(A.PID = B.PID) " & _
                                                                          "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                          "JOIN m_postnatal D ON(A.PID = D.PID AND C.DATE_SERV = D.PPCARE AND A.GRAVIDA = D.GRAVIDA)", _
                                                                          " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.AddYears(-543).AddDays(45).ToString("yyyyMMdd") & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' AND COMSERVICE IN('1A213','1A214','1A215') ")
            If dsData2.Tables(0).Rows.Count > 0 Then
                Dim item2 As New ListViewItem
                item2.UseItemStyleForSubItems = False
                ' Label for the second-visit row.
                item2.Text = "เยี่ยมมารดาหลังคลอด ครั้งที่ 2"
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))
                ListView1.Items.Add(item2)
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item2.Index Mod 2 = 0 Then
                        item2.BackColor = Color.Honeydew
                        item2.SubItems(0).BackColor = Color.Honeydew
                        item2.SubItems(1).BackColor = Color.Honeydew
                        item2.SubItems(2).BackColor = Color.Honeydew
                        item2.SubItems(3).BackColor = Color.Honeydew
                        item2.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            End If

            ' Visit-3 row: identical again apart from the third code list. The rebuild of the
            ' stored visit dates sits inside this row's If block, so it runs only when this query
            ' returns a row.
            Dim dsData3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C1," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' AND BTYPE <> '6' THEN A.PID END)) AS C2," & _
                                                                          "COUNT(DISTINCT(CASE WHEN  NATION <> '099' AND BTYPE <> '6' THEN A.PID END)) AS C3", _
                                                                          " m_labor A " & _
                                                                          "JOIN m_person B ON(A.PID = B.PID) " & _
                                                                          "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                          "JOIN m_postnatal D ON(A.PID = D.PID AND C.DATE_SERV = D.PPCARE AND A.GRAVIDA = D.GRAVIDA)", _
                                                                          " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.AddYears(-543).AddDays(45).ToString("yyyyMMdd") & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' AND COMSERVICE IN('1A216','1A217','1A218') ")
            If dsData3.Tables(0).Rows.Count > 0 Then
                Dim item3 As New ListViewItem
                item3.UseItemStyleForSubItems = False
                item3.Text = "เยี่ยมมารดาหลังคลอด ครั้งที่ 3"
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))
                ListView1.Items.Add(item3)
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item3.Index Mod 2 = 0 Then
                        item3.BackColor = Color.Honeydew
                        item3.SubItems(0).BackColor = Color.Honeydew
                        item3.SubItems(1).BackColor = Color.Honeydew
                        item3.SubItems(2).BackColor = Color.Honeydew
                        item3.SubItems(3).BackColor = Color.Honeydew
                        item3.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()

                ' Blanks all three visit-date columns on every m_labor record whose status is not
                ' '8', not just those in the picker range. This stops dates from an earlier run
                ' surviving where no match exists now. The clear must come before UpdateMCH1 to
                ' UpdateMCH3, and those must come before ShowData, which reads these columns.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labor", " PPCARE1 = '', PPCARE2 = '', PPCARE3 = '' ", " STATUS_AF <> '8' ")
                ' Each update writes only its own column, so the three can run in any order among
                ' themselves.
                UpdateMCH1()
                UpdateMCH2()
                UpdateMCH3()

                ' Reloads the per-person list from the columns just written.
                ShowData()
            End If

        Else
            ' Newborn branch: the same layout over m_newborn joined to m_person, but the count
            ' conditions have no BTYPE test.
            Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                             "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' THEN A.PID END)) AS C1," & _
                                                                             "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' THEN A.PID END)) AS C2," & _
                                                                             "COUNT(DISTINCT(CASE WHEN  NATION <> '099' THEN A.PID END)) AS C3", _
                                                                             " m_newborn A " & _
                                                                             "JOIN m_person B ON(A.PID = B.PID)", " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' ")
            If dsData.Tables(0).Rows.Count > 0 Then
                ' As in the mother branch, a target result enables the summary print.
                cmdPrintReport1.Enabled = True
                Dim item As New ListViewItem
                item.UseItemStyleForSubItems = False

                ' Same target label as the mother branch.
                item.Text = "เป้าหมาย"
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                item.SubItems.Add(CInt(dsData.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))

                ListView1.Items.Add(item)
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item.Index Mod 2 = 0 Then
                        item.BackColor = Color.Honeydew
                        item.SubItems(0).BackColor = Color.Honeydew
                        item.SubItems(1).BackColor = Color.Honeydew
                        item.SubItems(2).BackColor = Color.Honeydew
                        item.SubItems(3).BackColor = Color.Honeydew
                        item.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            End If


            ' Newborn visit-1 row: service dates are matched to m_newborncare.BCARE on PID only,
            ' with no gravida condition, using the newborn visit-1 code list. The 45-day extension
            ' of the service-date window works as it does for mothers.
            Dim dsData1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                             "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' THEN A.PID END)) AS C1," & _
                                                                             "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' THEN A.PID END)) AS C2," & _
                                                                             "COUNT(DISTINCT(CASE WHEN  NATION <> '099' THEN A.PID END)) AS C3", _
                                                                          " m_newborn A " & _
                                                                          "JOIN m_person B ON(A.PID = B.PID) " & _
                                                                          "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                          "JOIN m_newborncare D ON(A.PID = D.PID AND C.DATE_SERV = D.BCARE)", _
                                                                          " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.AddYears(-543).AddDays(45).ToString("yyyyMMdd") & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' AND COMSERVICE IN('1A220','1A221','1A222') ")
            If dsData1.Tables(0).Rows.Count > 0 Then
                Dim item1 As New ListViewItem
                item1.UseItemStyleForSubItems = False
                ' Label reads "postnatal infant visit, time 1".
                item1.Text = "เยี่ยมทารกหลังคลอด ครั้งที่ 1"
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                item1.SubItems.Add(CInt(dsData1.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))
                ListView1.Items.Add(item1)
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item1.Index Mod 2 = 0 Then
                        item1.BackColor = Color.Honeydew
                        item1.SubItems(0).BackColor = Color.Honeydew
                        item1.SubItems(1).BackColor = Color.Honeydew
                        item1.SubItems(2).BackColor = Color.Honeydew
                        item1.SubItems(3).BackColor = Color.Honeydew
                        item1.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()

            End If

            ' Newborn visit-2 row; it differs from visit 1 only in its code list.
            Dim dsData2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' THEN A.PID END)) AS C1," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' THEN A.PID END)) AS C2," & _
                                                                          "COUNT(DISTINCT(CASE WHEN  NATION <> '099' THEN A.PID END)) AS C3", _
                                                                          " m_newborn A " & _
                                                                          "JOIN m_person B ON(A.PID = B.PID) " & _
                                                                          "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                          "JOIN m_newborncare D ON(A.PID = D.PID AND C.DATE_SERV = D.BCARE)", _
                                                                          " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.AddYears(-543).AddDays(45).ToString("yyyyMMdd") & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' AND COMSERVICE IN('1A223','1A224','1A225') ")
            If dsData2.Tables(0).Rows.Count > 0 Then
                Dim item2 As New ListViewItem
                item2.UseItemStyleForSubItems = False
                item2.Text = "เยี่ยมทารกหลังคลอด ครั้งที่ 2"
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                item2.SubItems.Add(CInt(dsData2.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))
                ListView1.Items.Add(item2)
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item2.Index Mod 2 = 0 Then
                        item2.BackColor = Color.Honeydew
                        item2.SubItems(0).BackColor = Color.Honeydew
                        item2.SubItems(1).BackColor = Color.Honeydew
                        item2.SubItems(2).BackColor = Color.Honeydew
                        item2.SubItems(3).BackColor = Color.Honeydew
                        item2.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()
            End If

            ' Newborn visit-3 row. The rebuild of BCARE1 to BCARE3 and the list reload run inside
            ' its If block.
            Dim dsData3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(A.PID)) AS TAGET," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA IN('1','3','5') AND NATION = '099' THEN A.PID END)) AS C1," & _
                                                                          "COUNT(DISTINCT(CASE WHEN TYPEAREA ='4' AND NATION = '099' THEN A.PID END)) AS C2," & _
                                                                          "COUNT(DISTINCT(CASE WHEN  NATION <> '099' THEN A.PID END)) AS C3", _
                                                                          " m_newborn A " & _
                                                                          "JOIN m_person B ON(A.PID = B.PID) " & _
                                                                          "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                          "JOIN m_newborncare D ON(A.PID = D.PID AND C.DATE_SERV = D.BCARE)", _
                                                                          " WHERE (A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND (C.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND C.DATE_SERV <= " & DateTimePicker2.Value.AddYears(-543).AddDays(45).ToString("yyyyMMdd") & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' AND COMSERVICE IN('1A226','1A227','1A228') ")
            If dsData3.Tables(0).Rows.Count > 0 Then
                Dim item3 As New ListViewItem
                item3.UseItemStyleForSubItems = False
                item3.Text = "เยี่ยมทารกหลังคลอด ครั้งที่ 3"
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("C1")).ToString("#,##0"))
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("C2")).ToString("#,##0"))
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("C3")).ToString("#,##0"))
                item3.SubItems.Add(CInt(dsData3.Tables(0).Rows(0).Item("TAGET")).ToString("#,##0"))
                ListView1.Items.Add(item3)
                For intCheck As Integer = 0 To ListView1.Items.Count - 1
                    If item3.Index Mod 2 = 0 Then
                        item3.BackColor = Color.Honeydew
                        item3.SubItems(0).BackColor = Color.Honeydew
                        item3.SubItems(1).BackColor = Color.Honeydew
                        item3.SubItems(2).BackColor = Color.Honeydew
                        item3.SubItems(3).BackColor = Color.Honeydew
                        item3.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next
                ListView1.Refresh()

                ' Same clear-then-refill order as the mother branch, applied to the BCARE columns
                ' of every m_newborn record whose status is not '8'.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborn", " BCARE1 = '',BCARE2 = '',BCARE3 = '' ", " STATUS_AF <> '8' ")
                UpdatePP1()
                UpdatePP2()
                UpdatePP3()

                ' ShowData reads BCARE1 to BCARE3 under the aliases PPCARE1 to PPCARE3.
                ShowData()
            End If

        End If
        ' Restores the normal cursor once both branches finish.
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies visit-1 service dates into m_labor.PPCARE1. The select joins labor, community-service
    ''' and postnatal records where the service date equals PPCARE and the gravida matches, with no
    ''' date range, so it covers every delivery on file. Each result row issues one UPDATE keyed on
    ''' PID and GRAVIDA. When several rows share a PID and gravida, the last one processed leaves
    ''' its date.
    ''' </summary>
    Private Sub UpdateMCH1()
        Dim DATA As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.GRAVIDA,C.DATE_SERV", " m_labor A " & _
                                                                                             "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                                             "JOIN m_postnatal D ON(C.DATE_SERV = D.PPCARE AND A.GRAVIDA = D.GRAVIDA) ", _
                                                                                             " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND " & _
                                                                                             " COMSERVICE IN('1A210','1A211','1A212') ")
        ' An empty result leaves PPCARE1 as blanked by cmdProcess_Click.
        If DATA.Tables(0).Rows.Count > 0 Then
            Dim vPID As String
            Dim vGRVIDA As String
            Dim vPPCARE As String
            ' One database update per result row, so the time taken grows with the number of
            ' matched visits.
            For i As Integer = 0 To DATA.Tables(0).Rows.Count - 1
                ' PID, GRAVIDA and DATE_SERV are assigned to Strings by late conversion, so they
                ' must be non-null; a DBNull cannot convert to String.
                vPID = DATA.Tables(0).Rows(i).Item("PID")
                vGRVIDA = DATA.Tables(0).Rows(i).Item("GRAVIDA")
                vPPCARE = DATA.Tables(0).Rows(i).Item("DATE_SERV")

                ' Single quotes are doubled so each value stays inside its SQL string literal; for
                ' example, a value 12'3 is sent as '12''3'.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labor", " PPCARE1 = '" & vPPCARE.Replace("'", "''") & "'", " PID = '" & vPID.Replace("'", "''") & "' AND GRAVIDA = '" & vGRVIDA.Replace("'", "''") & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same as UpdateMCH1 for the visit-2 code list, writing PPCARE2. Its postnatal join also
    ''' repeats the labor-to-service PID condition.
    ''' </summary>
    Private Sub UpdateMCH2()
        Dim DATA As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.GRAVIDA,C.DATE_SERV", " m_labor A " & _
                                                                                             "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                                             "JOIN m_postnatal D ON(A.PID =  C.PID AND C.DATE_SERV = D.PPCARE AND A.GRAVIDA = D.GRAVIDA) ", _
                                                                                             " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND " & _
                                                                                             "COMSERVICE IN('1A213','1A214','1A215') ")
        If DATA.Tables(0).Rows.Count > 0 Then
            Dim vPID As String
            Dim vGRVIDA As String
            Dim vPPCARE As String
            For i As Integer = 0 To DATA.Tables(0).Rows.Count - 1
                vPID = DATA.Tables(0).Rows(i).Item("PID")
                vGRVIDA = DATA.Tables(0).Rows(i).Item("GRAVIDA")
                vPPCARE = DATA.Tables(0).Rows(i).Item("DATE_SERV")

                ' Overwrites PPCARE2 for every labor record with this PID and gravida.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labor", " PPCARE2 = '" & vPPCARE.Replace("'", "''") & "'", " PID = '" & vPID.Replace("'", "''") & "' AND GRAVIDA = '" & vGRVIDA.Replace("'", "''") & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same as UpdateMCH2 for the visit-3 codes, writing PPCARE3.
    ''' </summary>
    Private Sub UpdateMCH3()
        Dim DATA As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.GRAVIDA,C.DATE_SERV", " m_labor A " & _
                                                                                             "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                                             "JOIN m_postnatal D ON(A.PID =  C.PID AND C.DATE_SERV = D.PPCARE AND A.GRAVIDA = D.GRAVIDA) ", _
                                                                                             " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND " & _
                                                                                             "COMSERVICE IN('1A216','1A217','1A218') ")
        If DATA.Tables(0).Rows.Count > 0 Then
            Dim vPID As String
            Dim vGRVIDA As String
            Dim vPPCARE As String
            For i As Integer = 0 To DATA.Tables(0).Rows.Count - 1
                vPID = DATA.Tables(0).Rows(i).Item("PID")
                vGRVIDA = DATA.Tables(0).Rows(i).Item("GRAVIDA")
                vPPCARE = DATA.Tables(0).Rows(i).Item("DATE_SERV")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labor", " PPCARE3 = '" & vPPCARE.Replace("'", "''") & "'", " PID = '" & vPID.Replace("'", "''") & "' AND GRAVIDA = '" & vGRVIDA.Replace("'", "''") & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Newborn counterpart of UpdateMCH1: matches service dates to m_newborncare.BCARE and writes
    ''' BCARE1 on m_newborn, keyed on PID and the newborn record's GRAVIDA. As with mothers, every
    ''' non-'8' record is covered regardless of the picker range, and the last matching row for a
    ''' key wins.
    ''' </summary>
    Private Sub UpdatePP1()
        Dim DATA As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.GRAVIDA,C.DATE_SERV", " m_newborn A " & _
                                                                                             "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                                             "JOIN m_newborncare D ON(A.PID =  C.PID AND C.DATE_SERV = D.BCARE) ", _
                                                                                             " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND " & _
                                                                                             " COMSERVICE IN('1A220','1A221','1A222') ")
        If DATA.Tables(0).Rows.Count > 0 Then
            Dim vPID As String
            Dim vGRVIDA As String
            Dim vPPCARE As String
            For i As Integer = 0 To DATA.Tables(0).Rows.Count - 1
                vPID = DATA.Tables(0).Rows(i).Item("PID")
                ' GRAVIDA comes from the m_newborn row and is part of the update key; vPPCARE
                ' holds the newborn service date despite its name.
                vGRVIDA = DATA.Tables(0).Rows(i).Item("GRAVIDA")
                vPPCARE = DATA.Tables(0).Rows(i).Item("DATE_SERV")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborn", " BCARE1 = '" & vPPCARE.Replace("'", "''") & "'", " PID = '" & vPID.Replace("'", "''") & "' AND GRAVIDA = '" & vGRVIDA.Replace("'", "''") & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Visit-2 codes, written to BCARE2; otherwise the same as UpdatePP1.
    ''' </summary>
    Private Sub UpdatePP2()
        Dim DATA As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.GRAVIDA,C.DATE_SERV", " m_newborn A " & _
                                                                                             "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                                             "JOIN m_newborncare D ON(A.PID =  C.PID AND C.DATE_SERV = D.BCARE) ", _
                                                                                             " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND " & _
                                                                                             "COMSERVICE IN('1A223','1A224','1A225') ")
        If DATA.Tables(0).Rows.Count > 0 Then
            Dim vPID As String
            Dim vGRVIDA As String
            Dim vPPCARE As String
            For i As Integer = 0 To DATA.Tables(0).Rows.Count - 1
                vPID = DATA.Tables(0).Rows(i).Item("PID")
                vGRVIDA = DATA.Tables(0).Rows(i).Item("GRAVIDA")
                vPPCARE = DATA.Tables(0).Rows(i).Item("DATE_SERV")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborn", " BCARE2 = '" & vPPCARE.Replace("'", "''") & "'", " PID = '" & vPID.Replace("'", "''") & "' AND GRAVIDA = '" & vGRVIDA.Replace("'", "''") & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Visit-3 codes, written to BCARE3; otherwise the same as UpdatePP1.
    ''' </summary>
    Private Sub UpdatePP3()
        Dim DATA As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.GRAVIDA,C.DATE_SERV", " m_newborn A " & _
                                                                                             "JOIN m_community_service C ON(A.PID = C.PID) " & _
                                                                                             "JOIN m_newborncare D ON(A.PID =  C.PID AND C.DATE_SERV = D.BCARE) ", _
                                                                                             " WHERE (A.STATUS_AF <> '8' AND C.STATUS_AF <> '8' AND D.STATUS_AF <> '8') AND " & _
                                                                                             "COMSERVICE IN('1A226','1A227','1A228') ")
        If DATA.Tables(0).Rows.Count > 0 Then
            Dim vPID As String
            Dim vGRVIDA As String
            Dim vPPCARE As String
            For i As Integer = 0 To DATA.Tables(0).Rows.Count - 1
                vPID = DATA.Tables(0).Rows(i).Item("PID")
                vGRVIDA = DATA.Tables(0).Rows(i).Item("GRAVIDA")
                vPPCARE = DATA.Tables(0).Rows(i).Item("DATE_SERV")

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborn", " BCARE3 = '" & vPPCARE.Replace("'", "''") & "'", " PID = '" & vPID.Replace("'", "''") & "' AND GRAVIDA = '" & vGRVIDA.Replace("'", "''") & "'")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Selects the people behind the summary for the same delivery-date range, ordered by delivery
    ''' date, and passes them to DisplayData. The newborn query aliases BCARE1 to BCARE3 as PPCARE1
    ''' to PPCARE3, so DisplayData reads one set of column names for both report types.
    ''' </summary>
    Private Sub ShowData()
        Dim DATA As DataSet
        If vMCH = "1" Then
            ' IFNULL turns missing visit dates into empty strings, which DisplayData tests with <>
            ' "" to leave a visit cell blank. Unlike the counts, this filters only A.STATUS_AF,
            ' and keeps BTYPE <> '6' for mothers.
            DATA = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID," & _
                                                             "PRENAME,NAME,LNAME," & _
                                                             "BIRTH,BDATE,GRAVIDA,IFNULL(PPCARE1,'') AS PPCARE1,IFNULL(PPCARE2,'') AS PPCARE2,IFNULL(PPCARE3,'') AS PPCARE3", _
                                                             " m_labor A " & _
                                                             "JOIN m_person B ON(A.PID = B.PID)", _
                                                             " WHERE (A.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' AND BTYPE <> '6' " & " ORDER BY BDATE ")
        Else
            ' Newborn list: same range and filters as the mother list, without the BTYPE
            ' condition.
            DATA = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.ROWID,HN,CID," & _
                                                             "PRENAME,NAME,LNAME," & _
                                                             "BIRTH,BDATE,GRAVIDA,IFNULL(BCARE1,'') AS PPCARE1,IFNULL(BCARE2,'') AS PPCARE2,IFNULL(BCARE3,'') AS PPCARE3", _
                                                             " m_newborn A " & _
                                                             "JOIN m_person B ON(A.PID = B.PID)", _
                                                             " WHERE (A.STATUS_AF <> '8') AND (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND TYPEAREA <> '2' AND DISCHARGE = '9' " & " ORDER BY BDATE ")
        End If

        ' The grid is cleared here only for an empty result, because DisplayData is not called in
        ' that case.
        If DATA.Tables(0).Rows.Count > 0 Then
            DisplayData(DATA)
            ' Row count with thousands separators; for example, 1500 rows shows "1,500".
            Label17.Text = "จำนวน " & DATA.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView2 with one row per person and, in the same pass, builds a 21-column string
    ''' table for the name-list report. FIELD1 and FIELD2 repeat the title and date range on every
    ''' row, FIELD3 to FIELD12 mirror the grid values, and FIELD13 is the running number. FIELD14 to
    ''' FIELD21 are created but not filled here. The table goes into dsRpt after the loop finishes.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr As String() = Nothing
        Dim result As String = ""
        Dim tblPostnatal As New DataTable
        Dim lvItem As ListViewItem
        tblPostnatal.Clear()
        ' Every report column is a string, so ages, dates and counts are stored already formatted.
        Dim FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim FIELD5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim FIELD11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim FIELD12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim FIELD13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim FIELD14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim FIELD15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim FIELD16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim FIELD17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim FIELD18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim FIELD19 As New DataColumn("FIELD19", Type.GetType("System.String"))
        Dim FIELD20 As New DataColumn("FIELD20", Type.GetType("System.String"))
        Dim FIELD21 As New DataColumn("FIELD21", Type.GetType("System.String"))
        tblPostnatal.Columns.Add(FIELD1)
        tblPostnatal.Columns.Add(FIELD2)
        tblPostnatal.Columns.Add(FIELD3)
        tblPostnatal.Columns.Add(FIELD4)
        tblPostnatal.Columns.Add(FIELD5)
        tblPostnatal.Columns.Add(FIELD6)
        tblPostnatal.Columns.Add(FIELD7)
        tblPostnatal.Columns.Add(FIELD8)
        tblPostnatal.Columns.Add(FIELD9)
        tblPostnatal.Columns.Add(FIELD10)
        tblPostnatal.Columns.Add(FIELD11)
        tblPostnatal.Columns.Add(FIELD12)
        tblPostnatal.Columns.Add(FIELD13)
        tblPostnatal.Columns.Add(FIELD14)
        tblPostnatal.Columns.Add(FIELD15)
        tblPostnatal.Columns.Add(FIELD16)
        tblPostnatal.Columns.Add(FIELD17)
        tblPostnatal.Columns.Add(FIELD18)
        tblPostnatal.Columns.Add(FIELD19)
        tblPostnatal.Columns.Add(FIELD20)
        tblPostnatal.Columns.Add(FIELD21)
        ' vArea holds the name prefix looked up from PRENAME. These per-row values are declared
        ' once outside the loop and reused for each row.
        Dim vArea As String = ""
        Dim vPID As String = ""
        Dim vName As String = ""
        Dim vAddr As String = ""
        Dim vCID As String = ""
        Dim vBDATE As String = ""
        Dim vAGE As String = ""
        Dim vPOSTNA As String = ""
        Dim vPPCARE As String = ""

        Dim vPPCARE1 As String = ""
        Dim vPPCARE2 As String = ""
        Dim vPPCARE3 As String = ""

        Dim vPP1 As String = ""
        Dim vPP2 As String = ""
        Dim vPP3 As String = ""


        Dim vGRAVIDA As String = ""
        Dim vOrder As Integer
        ' Any exception in the loop jumps to the handler at the end, which shows the message with
        ' the PID last read. Rows added before that stay in ListView2, and the table is not added
        ' to dsRpt.
        Try
            ListView2.Items.Clear()
            ' BeginUpdate suspends repainting while rows are added; EndUpdate after the loop
            ' redraws once.
            ListView2.BeginUpdate()

            ' One grid row and one report row per result row, in the ORDER BY BDATE order from
            ' ShowData.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    ' Emptied on each row so that dsRpt holds only tblPostnatal once it is added
                    ' after the loop.
                    dsRpt.Tables.Clear()
                    Dim nr As DataRow = tblPostnatal.NewRow
                    ' The first grid cell is the PID, or empty when it is null. vPID also feeds
                    ' FIELD3 and the error message.
                    If Not IsDBNull(ds.Tables(0).Rows(i).Item("PID")) Then
                        lvItem = ListView2.Items.Add(.Item("PID"))
                        vPID = ds.Tables(0).Rows(i).Item("PID")
                    Else
                        lvItem = ListView2.Items.Add("")

                    End If
                    If Not IsDBNull(ds.Tables(0).Rows(i).Item("HN")) Then
                        lvItem.SubItems.Add(.Item("HN"))
                    Else
                        lvItem.SubItems.Add("-")

                    End If

                    ' CID goes through Decode. If that throws, the cell shows a data-error text
                    ' and the report gets an empty CID. Decode runs twice, once for the grid and
                    ' once for the report value.
                    If Not IsDBNull(ds.Tables(0).Rows(i).Item("CID")) Then
                        Try
                            lvItem.SubItems.Add(Decode(.Item("CID")))
                            vCID = Decode(.Item("CID"))
                        Catch ex As Exception
                            lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                            vCID = ""
                        End Try

                    Else
                        lvItem.SubItems.Add("-")

                    End If
                    ' A null PRENAME skips the prefix lookup.
                    If Not IsDBNull(.Item("PRENAME")) Then
                        vArea = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If

                    ' The name cell is the prefix plus the decoded first and last names. If Decode
                    ' fails, the cell shows the data-error text and the report name is empty.
                    Try
                        lvItem.SubItems.Add(vArea & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                        vName = vArea & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME"))
                    Catch ex As Exception
                        lvItem.SubItems.Add("ข้อมูลผิดพลาด")
                        vName = ""
                    End Try



                    ' Age is computed only for mothers; newborns are shown as 0 years.
                    If vMCH = "1" Then
                        If IsDBNull(ds.Tables(0).Rows(i).Item("BIRTH")) Then
                            lvItem.SubItems.Add("")
                        Else

                            ' BIRTH is stored as yyyyMMdd. Option Strict Off makes the
                            ' four-character year plus 543 a numeric sum, which is then joined to
                            ' MMdd. For example, 19950412 becomes 2538 & 0412 = 25380412, the
                            ' reverse of the -543 used in the queries, before parsing with the
                            ' current culture.
                            Dim Year_ As String = ds.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(4, 4)

                            ' CheckDate receives the birth date as dd/MM/yyyy. When it rejects it,
                            ' the age cell is left blank.
                            If CheckDate(Date.ParseExact(Year_, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) Then


                                Dim Year_2 As String = ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(4, 4)

                                ' Age is measured up to the delivery date, not today: AgeSDate is
                                ' BDATE (the delivery) and AgeNow is BIRTH.
                                Dim AgeSDate = Date.ParseExact(Year_2, "yyyyMMdd", CultureInfo.CurrentCulture)
                                Dim AgeNow = Date.ParseExact(Year_, "yyyyMMdd", CultureInfo.CurrentCulture)

                                Dim years As Integer = 0
                                Dim months As Integer = 0
                                Dim days As Integer = 0
                                Dim Ages As String = Nothing

                                ' Only a birth date before the present moment is accepted.
                                ' Otherwise an invalid-birth-date text goes to both the grid and
                                ' the report.
                                If AgeNow < Date.Now Then
                                    Dim TimeAll = AgeSDate - AgeNow

                                    ' The span becomes a DateTime counted from 1 January of year
                                    ' 1, so Year-1, Month-1 and Day-1 read it as years, months and
                                    ' days. A 10,000-day span lands on 19 May of year 28, giving
                                    ' 27 years, 4 months and 18 days. A delivery before the birth
                                    ' makes the span negative, and this constructor then throws
                                    ' into the outer handler.
                                    Dim TimeAge As New DateTime(TimeAll.Ticks)

                                    ' Calculates how old you are.
                                    years = (TimeAge.Year - 1)
                                    months = (TimeAge.Month - 1)
                                    days = (TimeAge.Day - 1)
                                    ' Shows how old you are.
                                    Ages = years.ToString & " ปี " & months.ToString & " เดือน " & days.ToString & " วัน "
                                    ' Only whole years go to the report; the grid shows years,
                                    ' months and days.
                                    vAGE = years.ToString
                                Else
                                    Ages = "วันเดือนปีเกิดไม่ถูกต้อง"
                                    vAGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                                End If

                                lvItem.SubItems.Add(Ages)

                            Else
                                lvItem.SubItems.Add("")
                            End If

                        End If
                    Else
                        ' The report gets the same fixed text as the grid.
                        lvItem.SubItems.Add("0 ปี")
                        vAGE = "0 ปี"
                    End If

                    ' Address is looked up by PID for each row, one extra query per person.
                    vAddr = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(.Item("PID"))
                    lvItem.SubItems.Add(vAddr)

                    If Not IsDBNull(ds.Tables(0).Rows(i).Item("GRAVIDA")) Then
                        ' Gravida cell shows "-" when null, but the value is not copied to the
                        ' report table.
                        lvItem.SubItems.Add(.Item("GRAVIDA"))
                    Else
                        lvItem.SubItems.Add("-")

                    End If

                    ' Delivery date is shown as day, short month and two-digit year after the same
                    ' +543 shift.
                    If ds.Tables(0).Rows(i).Item("BDATE") <> "" Then

                        Dim dataDate As Date = Date.ParseExact(ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)

                        vBDATE = dataDate.ToString("d MMM yy")
                        lvItem.SubItems.Add(vBDATE)
                    Else
                        lvItem.SubItems.Add("")
                        vBDATE = ""
                    End If


                    ' Visit 1 shows its date plus, in brackets, the days since delivery. The span
                    ' becomes a DateTime from 1 January of year 1, and DayOfYear-1 recovers the
                    ' day count. For example, delivery on 1 March and a visit on 8 March give
                    ' DayOfYear 8, shown as (7). The count equals the real difference only for
                    ' spans shorter than one year.
                    If ds.Tables(0).Rows(i).Item("PPCARE1") <> "" Then
                        Try
                            Dim vDate = ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(4, 4)
                            Dim vDate2 = ds.Tables(0).Rows(i).Item("PPCARE1").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE1").ToString.Substring(4, 4)

                            Dim S_Date = Date.ParseExact(vDate, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim E_Date = Date.ParseExact(vDate2, "yyyyMMdd", CultureInfo.CurrentCulture)

                            Dim TimeAll = E_Date - S_Date
                            Dim Date_ As New DateTime(TimeAll.Ticks)

                            Dim dataDate As Date = Date.ParseExact(ds.Tables(0).Rows(i).Item("PPCARE1").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)

                            vPP1 = dataDate.ToString("d MMM yy") & " (" & Date_.DayOfYear - 1 & ")"


                        Catch ex As Exception
                            ' When the day count cannot be found, such as a visit dated before the
                            ' delivery or an unreadable delivery date, the date is shown with (x).
                            ' An unreadable visit date throws again here into the outer handler.
                            Dim dataDate As Date = Date.ParseExact(ds.Tables(0).Rows(i).Item("PPCARE1").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE1").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)

                            vPP1 = dataDate.ToString("d MMM yy") & " (x)"
                        End Try

                        ' The same text goes to the grid cell and, through vPP1, to FIELD10.
                        lvItem.SubItems.Add(vPP1)
                    Else
                        lvItem.SubItems.Add("")
                        vPP1 = ""
                    End If

                    ' Visit 2 follows the same rules as visit 1 and feeds FIELD11.
                    If ds.Tables(0).Rows(i).Item("PPCARE2") <> "" Then
                        Try
                            Dim vDate = ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(4, 4)
                            Dim vDate2 = ds.Tables(0).Rows(i).Item("PPCARE2").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE2").ToString.Substring(4, 4)

                            Dim S_Date = Date.ParseExact(vDate, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim E_Date = Date.ParseExact(vDate2, "yyyyMMdd", CultureInfo.CurrentCulture)

                            Dim TimeAll = E_Date - S_Date
                            Dim Date_ As New DateTime(TimeAll.Ticks)


                            Dim dataDate As Date = Date.ParseExact(ds.Tables(0).Rows(i).Item("PPCARE2").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)


                            vPP2 = dataDate.ToString("d MMM yy") & " (" & Date_.DayOfYear - 1 & ")"
                        Catch ex As Exception

                            Dim dataDate As Date = Date.ParseExact(ds.Tables(0).Rows(i).Item("PPCARE2").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE2").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)


                            vPP2 = dataDate.ToString("d MMM yy") & " (x)"

                        End Try

                        lvItem.SubItems.Add(vPP2)
                    Else
                        lvItem.SubItems.Add("")
                        vPP2 = ""
                    End If

                    ' Visit 3 follows the same rules and feeds FIELD12.
                    If ds.Tables(0).Rows(i).Item("PPCARE3") <> "" Then
                        Try
                            Dim vDate = ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("BDATE").ToString.Substring(4, 4)
                            Dim vDate2 = ds.Tables(0).Rows(i).Item("PPCARE3").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE3").ToString.Substring(4, 4)

                            Dim S_Date = Date.ParseExact(vDate, "yyyyMMdd", CultureInfo.CurrentCulture)
                            Dim E_Date = Date.ParseExact(vDate2, "yyyyMMdd", CultureInfo.CurrentCulture)

                            Dim TimeAll = E_Date - S_Date
                            Dim Date_ As New DateTime(TimeAll.Ticks)

                            Dim dataDate As Date = Date.ParseExact(ds.Tables(0).Rows(i).Item("PPCARE3").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)

                            vPP3 = dataDate.ToString("d MMM yy") & " (" & Date_.DayOfYear - 1 & ")"
                        Catch ex As Exception

                            Dim dataDate As Date = Date.ParseExact(ds.Tables(0).Rows(i).Item("PPCARE3").ToString.Substring(0, 4) + 543 & ds.Tables(0).Rows(i).Item("PPCARE3").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)

                            vPP3 = dataDate.ToString("d MMM yy") & " (x)"
                        End Try

                        lvItem.SubItems.Add(vPP3)
                    Else
                        lvItem.SubItems.Add("")
                        vPP3 = ""
                    End If


                    ' Even-indexed rows get a MintCream background.
                    If lvItem.Index Mod 2 = 0 Then
                        lvItem.BackColor = Color.MintCream
                    End If

                    ' Report title with the facility name from SELECT_NAME_HCODE(vHcode), with the
                    ' abbreviation รพ.สต. expanded to its full form. The lookup runs again for
                    ' each row.
                    If vMCH = "1" Then
                        nr("FIELD1") = "รายงานแสดงรายชื่อการเยี่ยมมารดาหลังคลอด " & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    Else
                        nr("FIELD1") = "รายงานแสดงรายชื่อการเยี่ยมทารกหลังคลอด " & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    End If

                    ' Date range text is taken straight from the pickers, without the 543 shift
                    ' used in the queries.
                    nr("FIELD2") = "แสดงข้อมูลการประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yy")
                    nr("FIELD3") = vPID
                    ' HN is copied from the row as is; the grid shows "-" for a null HN instead.
                    nr("FIELD4") = .Item("HN")
                    nr("FIELD5") = vCID
                    nr("FIELD6") = vName
                    nr("FIELD7") = vAGE
                    nr("FIELD8") = vAddr
                    nr("FIELD9") = vBDATE
                    nr("FIELD10") = vPP1
                    nr("FIELD11") = vPP2
                    nr("FIELD12") = vPP3
                    ' FIELD13 is the 1-based running number, following the delivery-date order.
                    nr("FIELD13") = (i + 1).ToString
                    tblPostnatal.Rows.Add(nr)
                End With
            Next
            ListView2.EndUpdate()
            ' The finished table becomes dsRpt.Tables(0), which cmdPrintReport2 reads.
            dsRpt.Tables.Add(tblPostnatal)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vPID, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Prints the summary. It copies each ListView1 row's five cell texts into FIELD4 to FIELD8 of
    ''' a new 12-column table, with the title and date range in FIELD1 and FIELD2; FIELD3 and FIELD9
    ''' to FIELD12 stay empty. The table replaces what dsRpt held, so a later cmdPrintReport2 reads
    ''' this summary table until Process runs again.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim tblPostnatal As New DataTable
        tblPostnatal.Clear()
        Dim FIELD1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim FIELD2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim FIELD5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim FIELD6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim FIELD7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim FIELD8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim FIELD9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim FIELD10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim FIELD11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim FIELD12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        tblPostnatal.Columns.Add(FIELD1)
        tblPostnatal.Columns.Add(FIELD2)
        tblPostnatal.Columns.Add(FIELD3)
        tblPostnatal.Columns.Add(FIELD4)
        tblPostnatal.Columns.Add(FIELD5)
        tblPostnatal.Columns.Add(FIELD6)
        tblPostnatal.Columns.Add(FIELD7)
        tblPostnatal.Columns.Add(FIELD8)
        tblPostnatal.Columns.Add(FIELD9)
        tblPostnatal.Columns.Add(FIELD10)
        tblPostnatal.Columns.Add(FIELD11)
        tblPostnatal.Columns.Add(FIELD12)
        ' One report row per summary row, so up to four rows.
        For i As Integer = 0 To ListView1.Items.Count - 1
            ' Emptied on each pass so that only tblPostnatal remains in dsRpt after the loop.
            dsRpt.Tables.Clear()
            Dim npg13 As DataRow = tblPostnatal.NewRow
            If vMCH = "1" Then
                npg13("FIELD1") = "รายงานแสดงจำนวนการเยี่ยมมารดาหลังคลอด " & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            Else
                npg13("FIELD1") = "รายงานแสดงจำนวนการเยี่ยมทารกหลังคลอด " & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            End If
            ' The date range here uses a four-digit year, unlike the name list's two-digit one.
            npg13("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMM yyyy")
            ' Cells are read by position: 0 is the measure label, and 1 to 4 are in-area,
            ' out-of-area, foreign and total.
            npg13("FIELD4") = ListView1.Items.Item(i).SubItems(0).Text
            npg13("FIELD5") = ListView1.Items.Item(i).SubItems(1).Text
            npg13("FIELD6") = ListView1.Items.Item(i).SubItems(2).Text
            npg13("FIELD7") = ListView1.Items.Item(i).SubItems(3).Text
            npg13("FIELD8") = ListView1.Items.Item(i).SubItems(4).Text

            tblPostnatal.Rows.Add(npg13)
        Next

        dsRpt.Tables.Add(tblPostnatal)

        ' A new viewer form is created for each print.
        Dim frm As New frmReportView
        Dim rpv As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is looked up under Reports beside the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMCHVisit1.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' For a local report, the data source name must match the dataset name declared in the
        ' RDLC file; both reports here use DataSet20F.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the viewer is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Prints the name list from dsRpt.Tables(0). That table comes from DisplayData during the last
    ''' Process, or from cmdPrintReport1 if it ran afterwards. ShowData enables this button only
    ''' when the list query returned rows.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

        Dim frm As New frmReportView
        Dim rpv As New Microsoft.Reporting.WinForms.ReportParameter("RateId")
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptMCHVisitName.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        ' The same CurrentReportDataSource instance is reused; only its Value is switched to the
        ' current table.
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub


End Class
