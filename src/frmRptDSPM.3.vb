' Lists people whose age in months reaches 9, 18, 30, 42 or 60 between two picked dates, and shows
' them in ListView2 with a count. cmdShow2_Click calls ShowDataName, which builds SQL filter
' fragments from the two date pickers, the village checkbox and combo, and the cboShow1 and
' cboShow3 choices. It then joins them into one WHERE clause for
' ClsBusiness.Lc_Business.SELECT_TABLE. The result goes to DisplayData2 and also sets Label17 and
' whether cmdPrintReport2 is enabled.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Reporting
Imports Microsoft.Reporting.WinForms

Partial Public Class frmRptDSPM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DateTimePicker1 is the start of the range and DateTimePicker2 the end, as ShowDataName reads
    ''' them.
    ''' </summary>
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowDataName()
    End Sub

    ''' <summary>
    ''' Each run rebuilds every filter fragment from the current control values, so earlier runs
    ''' leave nothing behind.
    ''' </summary>
    Private Sub ShowDataName()

        Cursor.Current = Cursors.WaitCursor

        Dim objDS As DataSet
        Dim StrWhere, strDateStart, strDateEnd As String
        Dim strWhereAND, strWhereAdd, strNangLeuddateS, strNangLeuddateE, strBirth As String

        strBirth = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)


        strWhereAND = ""
        strNangLeuddateS = ""
        strNangLeuddateE = ""
        StrWhere = ""
        strWhereAdd = ""

        ' The village match compares against TAMBON and VILLAGE joined together. Backslashes and
        ' single quotes are doubled because the value is placed inside a quoted SQL literal.
        If chkVill.Checked = True Then
            strWhereAND = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & Convert.ToString(cboVillage.SelectedValue).Replace("\", "\\").Replace("'", "''") & "'"
        Else
            strWhereAND = ""
        End If

        ' The year part is cut from the yyyyMMdd text and reduced by 543, and the month and day
        ' are appended. For example, "25670115" gives 2567-543=2024, which becomes 20240115, an
        ' unquoted number in the SQL.
        strDateStart = (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        strDateEnd = (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)


        ' A person is kept when the age in months is at most N at the start date and at least N at
        ' the end date, so they reach N inside the range. Index 0 tests all five ages, indexes 1
        ' to 5 test one each, and any other index adds no age filter.
        If cboShow1.SelectedIndex = 0 Then
            strNangLeuddateS = " AND ( (TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 9)  OR " _
                                 & "(TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 18)  OR " _
                                 & "(TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 30)  OR " _
                                 & "(TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 42)  OR " _
                                 & "(TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 60)) "
        ElseIf cboShow1.SelectedIndex = 1 Then
            strNangLeuddateS = " AND ( (TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 9 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 9)) "
        ElseIf cboShow1.SelectedIndex = 2 Then
            strNangLeuddateS = " AND ( (TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 18 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 18)) "
        ElseIf cboShow1.SelectedIndex = 3 Then
            strNangLeuddateS = " AND ( (TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 30 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 30)) "
        ElseIf cboShow1.SelectedIndex = 4 Then
            strNangLeuddateS = " AND ( (TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 42 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 42)) "
        ElseIf cboShow1.SelectedIndex = 5 Then
            strNangLeuddateS = " AND ( (TIMESTAMPDIFF( MONTH, BIRTH, " & strDateEnd & ") >= 60 AND TIMESTAMPDIFF( MONTH, BIRTH, " & strDateStart & ") <= 60)) "
        End If


        ' Index 1 keeps people with a matching m_specialpp row, and index 2 keeps people with
        ' none.
        If cboShow3.SelectedIndex = 0 Then
            strWhereAdd = ""
        ElseIf cboShow3.SelectedIndex = 1 Then
            ' The service date window is widened by one month on each side of the picked range.
            ' Only the listed PPSPECIAL codes count here.
            strWhereAdd = " AND  A.PID IN(SELECT PID FROM m_specialpp WHERE STATUS_AF <> '8' AND (DATE_SERV >=  " & (DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ") AND PPSPECIAL IN('1B201','1B204','1B211','1B214','1B221','1B224','1B231','1B234','1B241','1B244','1B207','1B217','1B227','1B237','1B247')  ) "
        ElseIf cboShow3.SelectedIndex = 2 Then
            ' This checks any m_specialpp service in the widened window, with no code filter.
            strWhereAdd = " AND A.PID NOT IN(SELECT PID FROM m_specialpp WHERE STATUS_AF <> '8' AND (DATE_SERV >=  " & (DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.AddMonths(-1).ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.AddMonths(1).ToString("yyyyMMdd").Substring(4, 4) & ")) "
        End If


        ' IFNULL lets people with no m_newborn row pass the status test. GROUP BY keeps one row
        ' per person after the joins, and HOUSE+0 sorts house numbers numerically.
        objDS = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH", "m_person A LEFT JOIN m_newborn B ON(A.PID = B.PID) LEFT JOIN m_home C ON(A.HID = C.HID) ", "WHERE (A.STATUS_AF <> '8' AND IFNULL(B.STATUS_AF,'') <> '8')  AND DISCHARGE = '9' AND TYPEAREA IN('1','3') " & strNangLeuddateS & strNangLeuddateE & strWhereAdd & strWhereAND & "  GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        If objDS.Tables(0).Rows.Count > 0 Then
            DisplayData2(objDS)
            Label17.Text = "จำนวน " & objDS.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' With no rows, the list is cleared and printing is disabled, so stale results cannot
            ' be printed.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If


        Cursor.Current = Cursors.Default
    End Sub


End Class
