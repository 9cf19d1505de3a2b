' Builds a filtered list of people with their nutrition records from the form's controls and shows
' it in ListView2. ShowDataName assembles WHERE fragments in turn (an age range up to
' DateTimePicker2, a nutrition-level choice from cboShow and the option buttons, an optional
' village) and appends them to a fixed base condition. It runs one query through
' ClsBusiness.Lc_Business.SELECT_TABLE and passes the rows to DisplayData2. Picker dates become
' yyyyMMdd numbers after 543 is subtracted from the year, so 25670315 becomes 20240315.
Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    Private Sub ShowDataName()
        Cursor.Current = Cursors.WaitCursor

        Dim tmpY As String = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim strHere, strHere2, strHere3, strHere4, strHere6 As String
        strHere = "" : strHere2 = "" : strHere4 = "" : strHere3 = "" : strHere6 = ""
        If chkVill.Checked = True Then 'มีการเลือกหมู่บ้าน
            ' A value longer than 4 characters is matched against tambon plus village name, and a
            ' shorter one against tambon plus village code. Backslashes and single quotes are
            ' doubled so the value stays inside the quoted literal.
            If cboVillage.SelectedValue.ToString.Length > 4 Then
                strHere = " AND CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                strHere2 = " WHERE CONCAT(C.TAMBON,C.VILLANAME) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            Else
                strHere = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
                strHere2 = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & cboVillage.SelectedValue.ToString.Replace("\", "\\").Replace("'", "''") & "'"
            End If
        Else
            strHere = ""
        End If

        ' Age in whole years at DateTimePicker2's date is the year difference minus 1 when the end
        ' month-day sorts before the birth month-day. For example, end 20240315 and birth
        ' 2010-06-01 give 14 - 1 = 13, which must lie within tmpAge1..tmpAge2 inclusive.
        strHere6 = " AND ((DATE_FORMAT(" & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & _
            CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " AND  " & _
            "(DATE_FORMAT(" & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & _
            ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & ")"

        ' Indexes 1 to 5 require the level column chosen by the option buttons to equal the index
        ' itself. Index 0 keeps every level. Any index not handled here, such as 7, adds no level
        ' or REMARK filter.
        If cboShow.SelectedIndex > 0 And cboShow.SelectedIndex < 6 Then
            If optType1.Checked = True Then
                strHere3 = " AND NLEVEL = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1'  "
            ElseIf optType2.Checked = True Then
                strHere3 = " AND NLEVEL_2 = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1'  "
            ElseIf optType3.Checked = True Then
                strHere3 = " AND NLEVEL_3 = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1' "
            End If
        ElseIf cboShow.SelectedIndex = 0 Then
            strHere3 = " AND REMARK = '1'  "
        ElseIf cboShow.SelectedIndex = 6 Then
            If optType1.Checked = True Then
                ' Keeps only people with no REMARK '1' nutrition record dated between
                ' DateTimePicker1 and DateTimePicker2.
                strHere3 = " AND A.PID NOT IN(SELECT PID FROM m_nutrition WHERE REMARK = '1' AND (DATE_SERV >= " & _
                CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))  "
            ElseIf optType2.Checked = True Then
                strHere3 = " AND A.PID NOT IN(SELECT PID FROM m_nutrition WHERE REMARK = '1' AND (DATE_SERV >= " & _
                CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))  "
            ElseIf optType3.Checked = True Then
                strHere3 = " AND NLEVEL_3 = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1' "
            End If
        ElseIf cboShow.SelectedIndex = 9 Then
            strHere3 = " AND A.PID NOT IN(SELECT PID FROM m_nutrition WHERE REMARK = '1' AND (DATE_SERV >= " & _
                CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & _
                " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))  "
        ElseIf cboShow.SelectedIndex = 8 Then
            ' Requires both NLEVEL_3 and NLEVEL_2 to be '3'.
            strHere3 = " AND NLEVEL_3 = '3' AND   NLEVEL_2 = '3'  AND REMARK = '1' "
        End If

        ' People with no nutrition row pass the status test, because IFNULL turns the missing
        ' status into an empty string. GROUP BY keeps one row per person, hospital code, tambon
        ' and village. HOUSE+0 sorts house numbers numerically, so 9 comes before 10.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
            "A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,PROVIDER,C.HOUSE,C.VILLAGE,IFNULL(NLEVEL,'') AS NLEVEL" & _
            ",IFNULL(NLEVEL_2,'') AS NLEVEL_2,IFNULL(NLEVEL_3,'') AS NLEVEL_3,AGEMONTH,IFNULL(REMARK,'0') AS REMARK,C.VILLANAME", _
                  "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID)", _
           "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) " & _
           " AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') " & strHere6 & strHere3 & strHere & " GROUP BY A.PID,A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The count is shown with thousands separators, so 1234 is shown as 1,234. Printing is
        ' enabled only when rows exist, and an empty result clears the list.
        If objDS.Tables(0).Rows.Count > 0 Then
            DisplayData2(objDS)
            Label17.Text = "จำนวน " & objDS.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default
    End Sub

End Class
