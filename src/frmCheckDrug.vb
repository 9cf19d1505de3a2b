''' <summary>
''' Lists drug codes from the drug price table joined with the drug master table, and builds a
''' matching report table for printing at the same time. Pressing cmdAmount runs ShowData, which
''' queries the rows and passes them to DisplayData. DisplayData fills ListView1 and rebuilds the
''' form-level dsRpt. cmdPrint then reads dsRpt.Tables(0), so a load has to succeed first, which is
''' why the print button stays disabled until rows come back.
''' </summary>
Public Class frmCheckDrug
    ''' <summary>
    ''' Holds the single report table built by DisplayData; cmdPrint_Click reads it as Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared as Object, so the Name and value assignments in cmdPrint_Click are late-bound; the
    ''' same instance is rebound to each new viewer.
    ''' </summary>
    Dim CurrentReportDataSource As Object = New Microsoft.Reporting.WinForms.ReportDataSource

    Private Sub frmCheckDrug_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("รหัสยา", 180, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยา", 200, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา (ฐานยา)", 200, HorizontalAlignment.Left)
            .Columns.Add("ชื่อการค้า", 200, HorizontalAlignment.Left)
            .Columns.Add("ขนาดบรรจุ", 100, HorizontalAlignment.Left)
            .Columns.Add("ทะเบียนยา", 80, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Print stays off until ShowData finds rows, since dsRpt has no table before then.
        cmdPrint.Enabled = False
    End Sub

    Private Sub cmdAmount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAmount.Click
        Cursor.Current = Cursors.WaitCursor

        Call ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ShowData()
        Dim dsData As DataSet = Nothing

        ' Returns one row per standard drug code because of GROUP BY A.DIDSTD, sorted by generic
        ' drug name and then by STATUS descending within a name.
        dsData = ClsBusiness.Lc_Business.SELECT_TABLE("A.DIDSTD,A.DNAME,B.DRUGNAME,B.TRADENAME,B.REGNO,B.STRENGTH,B.UNIT,A.STATUS", " l_drugprice A JOIN l_drugs B ON(A.DIDSTD = B.STD_CODE) ", "  GROUP BY A.DIDSTD ORDER BY B.DRUGNAME,A.STATUS DESC ")
        If dsData.Tables(0).Rows.Count > 0 Then '-->มีข้อมูล  

            Call DisplayData(dsData)

            ' The count uses thousands separators, so 1234 rows show as 1,234.
            Label30.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"

            cmdPrint.Enabled = True
        Else
            ' With no rows the list is emptied and print is disabled, so whatever dsRpt still
            ' holds from an earlier load cannot be printed.
            ListView1.Items.Clear()

            Label30.Text = "จำนวน 0 รายการ"

            cmdPrint.Enabled = False
        End If

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Header() As String = Nothing
        Dim Col1, Col2, Col3, Col4, Col5, Col6 As DataColumn
        Dim Col7, Col8, Col9, Col10, Col11, Col12, Col13 As DataColumn
        Dim Row, RowRpt As DataRow
        Dim dtRpt As DataTable
        Dim NewItem As ListViewItem
        Dim PCODE, PNAME As String

        Dim optionName As String = ""
        Dim optionDetail As String = ""

        ' The report binds to generic string columns FIELD1 to FIELD13; only FIELD2 to FIELD9 are
        ' filled below.
        dtRpt = New DataTable
        dtRpt.Clear()
        Col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        Col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        Col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        Col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        Col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        Col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        Col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        Col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        Col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        Col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        Col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        Col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        Col13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        dtRpt.Columns.Add(Col1)
        dtRpt.Columns.Add(Col2)
        dtRpt.Columns.Add(Col3)
        dtRpt.Columns.Add(Col4)
        dtRpt.Columns.Add(Col5)
        dtRpt.Columns.Add(Col6)
        dtRpt.Columns.Add(Col7)
        dtRpt.Columns.Add(Col8)
        dtRpt.Columns.Add(Col9)
        dtRpt.Columns.Add(Col10)
        dtRpt.Columns.Add(Col11)
        dtRpt.Columns.Add(Col12)
        dtRpt.Columns.Add(Col13)

        PCODE = ""
        PNAME = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For k As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Row = ds.Tables(0).Rows(k)

                ' DIDSTD becomes the item text, and the subitems below follow the same order as
                ' the headers added in Load.
                NewItem = ListView1.Items.Add(Row("DIDSTD"))

                PCODE = Row("DIDSTD")

                If IsDBNull(Row("DNAME")) = False Then
                    NewItem.SubItems.Add(Row("DNAME"))

                    PNAME = Row("DNAME")
                Else
                    NewItem.SubItems.Add("")

                    PNAME = ""
                End If

                If IsDBNull(Row("DRUGNAME")) = False Then
                    NewItem.SubItems.Add(Row("DRUGNAME"))
                Else
                    NewItem.SubItems.Add("")
                End If

                If IsDBNull(Row("TRADENAME")) = False Then
                    NewItem.SubItems.Add(Row("TRADENAME"))
                Else
                    NewItem.SubItems.Add("")
                End If

                If IsDBNull(Row("STRENGTH")) = False Then
                    NewItem.SubItems.Add(Row("STRENGTH"))
                Else
                    NewItem.SubItems.Add("")
                End If

                If IsDBNull(Row("REGNO")) = False Then
                    NewItem.SubItems.Add(Row("REGNO"))
                Else
                    NewItem.SubItems.Add("")
                End If

                ' Even rows get a mint stripe, then a STATUS of "0" overrides it with pink, so a
                ' status-0 row is pink regardless of its position.
                If NewItem.Index Mod 2 = 0 Then
                    NewItem.BackColor = Color.MintCream
                End If
                If Row("STATUS") = "0" Then
                    NewItem.BackColor = Color.LightPink
                End If

                ' Clearing on each pass leaves dsRpt empty until the single Add after the loop, so
                ' it ends up holding exactly one table.
                dsRpt.Tables.Clear()

                RowRpt = dtRpt.NewRow

                ' The unit name is looked up again for every row and stored in each report row,
                ' with the abbreviation รพ.สต. expanded to its full form.
                RowRpt("FIELD2") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' A one-based running number, so the first list row prints as 1.
                RowRpt("FIELD3") = k + 1
                RowRpt("FIELD4") = PCODE
                RowRpt("FIELD5") = PNAME
                ' These copy the query values without the null checks used for the list columns.
                RowRpt("FIELD6") = Row("DRUGNAME")
                RowRpt("FIELD7") = Row("TRADENAME")
                RowRpt("FIELD8") = Row("STRENGTH")
                RowRpt("FIELD9") = Row("REGNO")

                dtRpt.Rows.Add(RowRpt)
            Next
            dsRpt.Tables.Add(dtRpt)

            ListView1.EndUpdate()
        Catch ex As Exception
            ' The error is shown here rather than passed up, so ShowData still sets the count
            ' label and enables print afterwards.
            MessageBox.Show(ex.Message & optionDetail, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim frm As New frmReportView
        Dim Extra_Para As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report layout file is read from a Reports folder next to the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDrugCheck.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name inside the report file, or the report gets no
        ' data.
        CurrentReportDataSource.Name = "DataSet20F" 'Name of the report dataset in our .RDLC file
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When the license test flag is "1", the viewer is built but never shown; any other value
        ' opens it modally.
        If ClsLicense.strForTest = "1" Then '1=test ไม่ให้พิมพ์รายงาน 
        Else '0=ปกติ
            frm.ShowDialog()
        End If
    End Sub

End Class
