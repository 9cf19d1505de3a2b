' Shows one patient's lab results, grouped by service date, and passes them to a local report for
' printing. On load the form sets up two list views and starts a timer. The timer's single tick
' loads the patient's distinct service dates into ListView2. Clicking a date loads that day's lab
' rows into ListView1 and builds a report table in dsRpt. cmdPrint binds that table to an RDLC
' report, so printing always uses the table built by the last date click, and the button is
' enabled only when that click found rows.
Imports Microsoft.Reporting.WinForms

Public Class frmLabPrint

    ''' <summary>
    ''' Reused on every print. Its Name must match the dataset name the report definition expects.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource

   
    ''' <summary>
    ''' Holds the single report table built by DisplayDataView9. It is emptied and refilled on each
    ''' date click that returns rows.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpName As String = ""
    Dim tmpAge As String = ""
    ''' <summary>
    ''' tmpDate keeps the raw DATE_SERV text used in the query. tmpDateThai keeps the displayed
    ''' Buddhist-era text that goes into the report header.
    ''' </summary>
    Dim tmpDate As String = ""
    Dim tmpDateThai As String = ""
    Dim tmpHosp As String = ""

    Private Sub frmLabPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & " " & sName
        cmdPrint.Enabled = False

        With ListView2
            ' The zero-width first column hides the raw DATE_SERV value as the item text, which
            ' the click handler reads back.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("รหัส", 100, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 250, HorizontalAlignment.Left)
            .Columns.Add("ผลการตรวจ", 280, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Right)
            .Columns.Add("ประเภท", 80, HorizontalAlignment.Right)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Loading is deferred to the timer so the form can appear first. The tick shows a wait
        ' cursor, loads once, then disables the timer.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100

        Cursor.Current = Cursors.WaitCursor

        ShowData()

        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    Private Function SqlText(ByVal value As String) As String
        ' Doubles backslashes, then single quotes, so a value can sit inside a single-quoted SQL
        ' literal. For example, O'Ne\l becomes O''Ne\\l.
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    Private Sub ShowData()
        ' GROUP BY gives one row per distinct service date, with the newest first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DATE_SERV", "m_lab", " WHERE PID = '" & SqlText(pPID) & "' GROUP BY DATE_SERV ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)

            ' The count shown is the number of distinct service dates, not lab rows.
            Label3.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()

            Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryComponents As String() = Nothing

        Try
            Dim oRows As DataRow
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            Dim Item As ListViewItem

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                oRows = ds.Tables(0).Rows(i)
                Item = ListView2.Items.Add(oRows("DATE_SERV"))

                If Not IsDBNull(oRows("DATE_SERV")) Then
                    With Item.SubItems
                        ' Treats DATE_SERV as yyyyMMdd and adds 543 to the year to get the
                        ' Buddhist-era year. For example, 20230415 becomes the text 25660415,
                        ' which is parsed and then formatted as day, short month name and 2566.
                        .Add(DateTime.ParseExact(CDbl(oRows("DATE_SERV").ToString.Substring(0, 4)) + 543 & oRows("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    End With
                Else
                    With Item.SubItems
                        .Add("-")
                    End With
                End If

                ' Even-indexed rows get a tint to give striped rows.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.MintCream
                End If
            Next

            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ' With several items selected the last one wins. With none selected, tmpDate keeps its
        ' previous value.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView2.SelectedItems(i)
            Label2.Text = "ผลการตรวจเมื่อวันที่  " & item.SubItems(1).Text
            Me.tmpDate = item.SubItems(0).Text
            Me.tmpDateThai = item.SubItems(1).Text
        Next

        ' Loads every row for the chosen date except those whose STATUS_AF is '8', ordered by
        ' ROWID.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE PID = '" & SqlText(pPID) & "' AND DATE_SERV = '" & SqlText(Me.tmpDate) & "' AND STATUS_AF <> '8' ORDER BY ROWID")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataView9(ds)
            cmdPrint.Enabled = True
        Else
            ' dsRpt may still hold the previous date's table here, but disabling print keeps it
            ' from being used.
            ListView1.Items.Clear()
            cmdPrint.Enabled = False
        End If
    End Sub


    Private Sub DisplayDataView9(ByVal ds As DataSet)
        Dim aryComponents As String() = Nothing
        ' A new table is created on each call, so the table added to dsRpt is never already owned
        ' by another DataSet.
        Dim oTable As DataTable = New DataTable()
        oTable.Clear()

        ' These 17 text columns are the fields the report reads by name. Only FIELD1 to FIELD7 get
        ' values below; the rest stay null.
        Dim col1 As DataColumn = New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As DataColumn = New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As DataColumn = New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim col4 As DataColumn = New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As DataColumn = New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As DataColumn = New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As DataColumn = New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As DataColumn = New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As DataColumn = New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim col10 As DataColumn = New DataColumn("FIELD10", Type.GetType("System.String"))

        Dim col11 As DataColumn = New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As DataColumn = New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim col13 As DataColumn = New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim col14 As DataColumn = New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim col15 As DataColumn = New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim col16 As DataColumn = New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim col17 As DataColumn = New DataColumn("FIELD17", Type.GetType("System.String"))

        oTable.Columns.Add(col1)
        oTable.Columns.Add(col2)
        oTable.Columns.Add(col3)
        oTable.Columns.Add(col4)
        oTable.Columns.Add(col5)
        oTable.Columns.Add(col6)
        oTable.Columns.Add(col7)
        oTable.Columns.Add(col8)
        oTable.Columns.Add(col9)
        oTable.Columns.Add(col10)

        oTable.Columns.Add(col11)
        oTable.Columns.Add(col12)
        oTable.Columns.Add(col13)
        oTable.Columns.Add(col14)
        oTable.Columns.Add(col15)
        oTable.Columns.Add(col16)
        oTable.Columns.Add(col17)

        Dim oRows As DataRow
        Dim newRow As DataRow
        Dim sRowId As String = ""
        Dim sLabResult As String = ""
        Dim Item As ListViewItem

        Cursor.Current = Cursors.WaitCursor

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                oRows = ds.Tables(0).Rows(i)

                ' This clear runs on every pass, which leaves dsRpt empty before the finished
                ' table is added after the loop.
                dsRpt.Tables.Clear()
                newRow = oTable.NewRow()

                sRowId = (i + 1).ToString
                ' The item text is the database ROWID, shown in the zero-width column.
                Item = ListView1.Items.Add(oRows("ROWID"))

                If Not IsDBNull(oRows("LAB_CODE")) Then
                    Item.SubItems.Add(oRows("LAB_CODE"))
                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB(oRows("LAB_CODE")))
                Else
                    Item = ListView1.Items.Add("-")
                    Item = ListView1.Items.Add("-")
                End If

                If Not IsDBNull(oRows("LABRESULT")) Then
                    Item.SubItems.Add(oRows("LABRESULT"))
                    sLabResult = oRows("LABRESULT")
                Else
                    Item.SubItems.Add("")
                    ' Writes an empty string back into the source row so later reads of LABRESULT
                    ' are not null.
                    oRows("LABRESULT") = ""
                    sLabResult = ""
                End If

                ' The unit is looked up from LAB_CODE for the list view. FIELD7 repeats the same
                ' lookup for the report.
                Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(oRows("LAB_CODE")))
                Item.SubItems.Add(oRows("LAB_TYPE"))

                ' The colour rules run in order, so later ones override earlier ones. Striping
                ' comes first, then light blue for LAB_TYPE "2", then azure for any non-empty
                ' LAB_PROFILE.
                If Item.Index Mod 2 = 0 Then
                    Item.BackColor = Color.Ivory

                End If

                If oRows("LAB_TYPE") = "2" Then
                    Item.BackColor = Color.LightBlue
                End If

                If Not IsDBNull(oRows("LAB_PROFILE")) Then
                    If oRows("LAB_PROFILE") <> "" Then
                        Item.BackColor = Color.Azure
                    End If
                End If

                ' The header values for hospital, patient and date are copied onto every row, so
                ' the report can take them from any row.
                newRow("FIELD1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode)
                newRow("FIELD2") = "ผู้รับบริการ : " & sName
                newRow("FIELD3") = "วันที่ส่งตรวจ : " & Me.tmpDateThai

                ' FIELD4 is a 1-based sequence number in display order, not the database ROWID.
                ' For example, the third row gets "3".
                newRow("FIELD4") = sRowId
                newRow("FIELD5") = ClsBusiness.Lc_Business.SELECT_NAME_LAB(oRows("LAB_CODE"))
                newRow("FIELD6") = sLabResult
                newRow("FIELD7") = ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(oRows("LAB_CODE"))

                oTable.Rows.Add(newRow)
            Next

            ListView1.EndUpdate()

            dsRpt.Tables.Add(oTable)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView

        Dim LabNo As ReportParameter = New ReportParameter("RateId")

        ' The report definition is loaded from the Reports folder under the application's startup
        ' folder.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLabResult.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        ' Binds table 0 of dsRpt, which exists only after a date click has run DisplayDataView9.
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the report is fully set up but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

End Class
