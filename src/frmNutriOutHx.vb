''' <summary>
''' Lists the children with nutrition records (m_nutrition), latest record first, with their last
''' weight and height. The picked child goes back through pPID; the caller then loads that child.
''' </summary>
Public Class frmNutriOutHx
    ''' <summary>
    ''' dtList is built once in Load and afterwards only filtered by DialogFill, so typing in the
    ''' search box never queries the database again.
    ''' </summary>
    Private dtList As New DataTable

    Private Sub frmNutriOutHx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("PID", 90, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 250, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึกล่าสุด", 120, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
        End With
        ' The five columns follow the ListView columns, and each row added below fills them in
        ' this order. PID comes first, so a picked item's Text is the PID.
        For Each c As String In New String() {"PID", "PNAME", "DATE_SERV", "WEIGHT", "HEIGHT"}
            dtList.Columns.Add(c)
        Next
        ' Subquery C finds each child's latest DATE_SERV among rows not marked STATUS_AF '8', and
        ' the join keeps only the record on that date. GROUP BY A.PID keeps one row if two records
        ' share that date.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.DATE_SERV,A.WEIGHT,A.HEIGHT,B.PRENAME,B.NAME,B.LNAME", _
            "m_nutrition A JOIN m_person B ON(A.PID = B.PID) JOIN (SELECT PID,MAX(DATE_SERV) AS LAST_SERV FROM m_nutrition WHERE STATUS_AF <> '8' GROUP BY PID) C ON(A.PID = C.PID AND A.DATE_SERV = C.LAST_SERV)", _
            " WHERE A.STATUS_AF <> '8' AND B.STATUS_AF <> '8' GROUP BY A.PID ORDER BY A.DATE_SERV DESC")
        For Each r As DataRow In ds.Tables(0).Rows
            Dim d As String = r("DATE_SERV").ToString
            dtList.Rows.Add(r("PID").ToString, _
                            ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(r("PRENAME").ToString) & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString), _
                            If(d.Length >= 8, d.Substring(6, 2) & "/" & d.Substring(4, 2) & "/" & (CInt(d.Substring(0, 4)) + 543), d), _
                            r("WEIGHT").ToString, r("HEIGHT").ToString)
        Next
        DialogFill(ListView1, dtList, "")
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DialogFill(ListView1, dtList, txtSearch.Text)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count > 0 Then
            ' The first column is the PID, which the caller reads from pPID after the dialog
            ' closes.
            pPID = ListView1.SelectedItems(0).Text
            Me.Close()
        End If
    End Sub
End Class
