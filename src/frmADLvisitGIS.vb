''' <summary>
''' Map of the bed-bound people (ADL test '01', dependent level '3') whose homes have coordinates.
''' Those with a home visit (community service 1A0*) in the chosen period get a green pin, the
''' others a red one.
''' </summary>
Public Class frmADLvisitGIS

    ''' <summary>
    ''' The default period runs from day 1 of the current month up to today.
    ''' </summary>
    Private Sub frmADLvisitGIS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DateTimePicker1.Value = New Date(Today.Year, Today.Month, 1)
        DateTimePicker2.Value = Today
    End Sub

    Private Sub cmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow.Click
        Cursor.Current = Cursors.WaitCursor
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        ' The dates go in as yyyyMMdd with the invariant culture, so the Gregorian year is sent
        ' whatever calendar the machine uses. The visit filter sits in the LEFT JOIN's ON clause,
        ' not in WHERE. A person with no matching visit therefore still gets a row, with VISITS =
        ' 0. Moved into WHERE, it would drop every red pin.
        Dim dt As DataTable = DialogQuery("SELECT A.PID,B.PRENAME,B.NAME,B.LNAME,C.LATITUDE,C.LONGITUDE,COUNT(D.PID) AS VISITS " & _
            "FROM m_functional A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) " & _
            "LEFT JOIN m_community_service D ON(A.PID = D.PID AND D.STATUS_AF <> '8' AND D.COMSERVICE LIKE '1A0%' AND D.DATE_SERV >= @p0 AND D.DATE_SERV <= @p1) " & _
            "WHERE A.FUNCTIONAL_TEST = '01' AND A.DEPENDENT = '3' AND A.STATUS_AF <> '8' AND IFNULL(C.LATITUDE,'') <> '' AND IFNULL(C.LONGITUDE,'') <> '' GROUP BY A.PID", _
            DateTimePicker1.Value.ToString("yyyyMMdd", inv), DateTimePicker2.Value.ToString("yyyyMMdd", inv))

        Dim markers As New DataTable
        markers.Columns.Add("LATITUDE")
        markers.Columns.Add("LONGITUDE")
        markers.Columns.Add("NAME")
        markers.Columns.Add("ICON")
        For Each r As DataRow In dt.Rows
            ' The label is the title, the decoded name and last name, then the PID in brackets.
            ' Any visit count above zero makes the pin green.
            markers.Rows.Add(r("LATITUDE"), r("LONGITUDE"), _
                             ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString) & " (" & r("PID").ToString & ")", _
                             If(CInt(r("VISITS")) > 0, "grn-pushpin.png", "red-pushpin.png"))
        Next
        WebBrowser1.Navigate(DialogMapPage(markers))
        Cursor.Current = Cursors.Default
    End Sub
End Class
