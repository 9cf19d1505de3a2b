' Handles mouse events on person picture boxes and labels, and prints a family report from
' ListView2. Clicking a picture box puts its Name into the shared pPID, opens frmPersonAdd
' modally, then clears pPID. The print handler copies each ListView2 row into a 19-column string
' DataTable. It places that table in the shared dsRpt and binds it to the rptFamilyPerson.rdlc
' local report in a new frmReportView. The viewer is shown unless strForTest is "1".
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Partial Public Class frmPerson
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works for any PictureBox wired to it, because the box comes from sender rather than a named
    ''' field.
    ''' </summary>
    Private Sub Pic1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pic1 As PictureBox = CType(sender, PictureBox)
        Pic1.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub Pic1_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pic1 As PictureBox = CType(sender, PictureBox)
        Pic1.BorderStyle = BorderStyle.Fixed3D

        ' pPID holds the clicked box's Name only while the modal dialog is open. The reset below
        ' keeps later code from seeing a stale id.
        pPID = Pic1.Name
        Dim frm As New frmPersonAdd
        frm.ShowDialog()

        pPID = ""
    End Sub

    Private Sub La1_MouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim La1 As Label = CType(sender, Label)
        ' Copies the clicked label's text into TextBox1; any Label can share this handler.
        TextBox1.Text = La1.Text
    End Sub

    '==================================================================================================
    Private Sub cmdPrintReport2_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim tb As New DataTable
        tb.Clear()

        Dim col1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim col2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim col3 As New DataColumn("FIELD3", Type.GetType("System.String"))

        Dim col4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim col5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim col6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim col7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim col8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim col9 As New DataColumn("FIELD9", Type.GetType("System.String"))

        Dim col10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim col11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim col12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim col13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim col14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim col15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim col16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        Dim col17 As New DataColumn("FIELD17", Type.GetType("System.String"))
        Dim col18 As New DataColumn("FIELD18", Type.GetType("System.String"))
        Dim col19 As New DataColumn("FIELD19", Type.GetType("System.String"))

        tb.Columns.Add(col1)
        tb.Columns.Add(col2)
        tb.Columns.Add(col3)

        tb.Columns.Add(col4)
        tb.Columns.Add(col5)
        tb.Columns.Add(col6)
        tb.Columns.Add(col7)
        tb.Columns.Add(col8)
        tb.Columns.Add(col9)

        tb.Columns.Add(col10)
        tb.Columns.Add(col11)
        tb.Columns.Add(col12)
        tb.Columns.Add(col13)
        tb.Columns.Add(col14)
        tb.Columns.Add(col15)
        tb.Columns.Add(col16)
        tb.Columns.Add(col17)
        tb.Columns.Add(col18)
        tb.Columns.Add(col19)

        Dim dr As DataRow
        ' Each ListView2 item must have at least 24 subitems, because indexes up to 23 are read.
        ' Fewer subitems throw.
        For i As Integer = 0 To ListView2.Items.Count - 1
            ' Clearing dsRpt before the table is added means tb ends up as dsRpt.Tables(0), which
            ' is what the report binds to below.
            dsRpt.Tables.Clear()

            dr = tb.NewRow()

            ' Header, footer and print-date values repeat on every row so the report can show them
            ' from any row.
            dr("FIELD1") = "แฟ้มครอบครัว : " & Label5.Text & vbCrLf & lblUpdate.Text
            dr("FIELD17") = Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ' The month name follows the current thread culture.
            dr("FIELD18") = "พิมพ์เมื่อวันที่ : " & Date.Now.ToString("d MMMM yyyy")

            ' Row number is 1-based and is stored as text because every column is String; for i =
            ' 0 it gives "1".
            dr("FIELD2") = i + 1
            ' FIELD3 stacks subitems 3 and 4 on separate lines, then subitem 1 in parentheses.
            dr("FIELD3") = ListView2.Items(i).SubItems(3).Text & vbCrLf & ListView2.Items(i).SubItems(4).Text & vbCrLf & "(" & ListView2.Items(i).SubItems(1).Text & ")"
            dr("FIELD4") = ListView2.Items(i).SubItems(5).Text
            dr("FIELD5") = ListView2.Items(i).SubItems(6).Text
            dr("FIELD6") = ListView2.Items(i).SubItems(12).Text
            dr("FIELD7") = ListView2.Items(i).SubItems(9).Text
            dr("FIELD8") = ListView2.Items(i).SubItems(14).Text
            dr("FIELD9") = ListView2.Items(i).SubItems(8).Text
            dr("FIELD10") = ListView2.Items(i).SubItems(15).Text
            dr("FIELD11") = ListView2.Items(i).SubItems(16).Text
            dr("FIELD12") = ListView2.Items(i).SubItems(20).Text
            dr("FIELD13") = ListView2.Items(i).SubItems(21).Text
            dr("FIELD14") = ListView2.Items(i).SubItems(22).Text
            dr("FIELD15") = ListView2.Items(i).SubItems(23).Text
            dr("FIELD19") = ListView2.Items(i).SubItems(13).Text

            tb.Rows.Add(dr)
        Next
        dsRpt.Tables.Add(tb)

        Dim f As New frmReportView
        Dim rpt As New ReportParameter("RateId")
        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptFamilyPerson.rdlc"
        f.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name inside the .rdlc, or the report finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' With strForTest = "1", the report is fully configured but never shown.
        If strForTest = "1" Then Exit Sub

        f.ShowDialog()
    End Sub


End Class
