' Runs each SQL statement stored in l_script_43 for the given table, showing it in txtScript and
' advancing ProgressBar2 after each one.
Option Strict Off
Option Explicit On

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub AdjustData(ByVal strTable As String)
        ' Single quotes in the table name are doubled so the name stays a single literal in the
        ' WHERE clause.
        Dim C_DT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_script_43", " WHERE M_TABLE = '" & Replace(strTable, "'", "''") & "' ")
        If C_DT.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To C_DT.Tables(0).Rows.Count - 1
                txtScript.Text = C_DT.Tables(0).Rows(i)("SQL_STM")
                txtScript.Refresh()
                ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(C_DT.Tables(0).Rows(i)("SQL_STM"))
                ' Percent complete after row i, rounded by CInt. For example, with 3 rows the bar
                ' reads 33, 67 and then 100.
                ProgressBar2.Value = CInt(((i + 1) * 100) / C_DT.Tables(0).Rows.Count)
                ProgressBar2.Refresh()
            Next
        End If
    End Sub
End Class
