' Flags nutrition records: rows in the two pickers' date range are reset to REMARK '0', then each
' PID's latest non-'8' service row is set to REMARK '1'.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    Private Sub UPDATE_REMARK()
        ' Each bound is the picker date as yyyyMMdd with 543 subtracted from its year digits, so
        ' 25660501 becomes 20230501.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", "REMARK = '0'", _
                                        "DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "")
        ' The latest-date query ignores the picker range, so a PID's newest row may fall outside
        ' the range just reset.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,MAX(DATE_SERV) AS DATE_SERV", "m_nutrition", " WHERE STATUS_AF <> '8' GROUP BY PID")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Ties on the maximum DATE_SERV all get REMARK '1'.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", "REMARK = '1'", "PID = '" & ds.Tables(0).Rows(i).Item("PID") & "' AND DATE_SERV = '" & ds.Tables(0).Rows(i).Item("DATE_SERV") & "'")
            Next
        End If
    End Sub

End Class
