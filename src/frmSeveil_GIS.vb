''' <summary>
''' Map of the surveillance cases (m_surveillance) that carry coordinates, for the period the
''' surveillance report last used (l_reports row 21, DATE_START to DATE_END on the service date).
''' </summary>
Public Class frmSeveil_GIS

    Private Sub frmSeveil_GIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor
        ' Row 21 holds the dates the surveillance report last ran with. If that row is missing,
        ' both dates stay empty and are still passed to the query below.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(DATE_START,'') AS DATE_START,IFNULL(DATE_END,'') AS DATE_END", "l_reports", " WHERE ROWID = '21' ")
        Dim dStart As String = "", dEnd As String = ""
        If ds.Tables(0).Rows.Count > 0 Then
            dStart = ds.Tables(0).Rows(0)("DATE_START").ToString
            dEnd = ds.Tables(0).Rows(0)("DATE_END").ToString
        End If
        lblPeriod.Text = "วันที่รับบริการ " & dStart & " - " & dEnd

        ' Records with STATUS_AF '8' are left out, and so are cases that lack either coordinate,
        ' since they cannot be placed on the map.
        Dim dt As DataTable = DialogQuery("SELECT A.PID,A.DIAGCODE,B.PRENAME,B.NAME,B.LNAME,A.LATITUDE,A.LONGITUDE FROM m_surveillance A JOIN m_person B ON(A.PID = B.PID) " & _
            "WHERE A.STATUS_AF <> '8' AND A.DATE_SERV >= @p0 AND A.DATE_SERV <= @p1 AND IFNULL(A.LATITUDE,'') <> '' AND IFNULL(A.LONGITUDE,'') <> ''", dStart, dEnd)
        Dim markers As New DataTable
        markers.Columns.Add("LATITUDE")
        markers.Columns.Add("LONGITUDE")
        markers.Columns.Add("NAME")
        markers.Columns.Add("ICON")
        For Each r As DataRow In dt.Rows
            ' Names are stored encoded and are decoded here. The label reads prefix, first name,
            ' last name, then the diagnosis code in brackets, with no space after the prefix.
            markers.Rows.Add(r("LATITUDE"), r("LONGITUDE"), _
                             ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString) & " (" & r("DIAGCODE").ToString & ")", _
                             "red-pushpin.png")
        Next
        WebBrowser1.Navigate(DialogMapPage(markers))
        Cursor.Current = Cursors.Default
    End Sub
End Class
