' Lists people enrolled in schools together with their nutrition records, filtered by the screen's
' checkboxes, radio buttons, combo boxes and two date pickers. ShowDataName builds each filter as
' a fragment that starts with AND, so any mix of them can be appended after a fixed WHERE clause.
' It runs one joined query through ClsBusiness.Lc_Business.SELECT_TABLE and passes the result to
' DisplayData2. It also updates the count label and turns the report print button on or off.
Imports System.Drawing.Imaging

Imports WebCam_Capture
Imports ZipForge
Imports DPUruNet

Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography


Partial Public Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the filter controls on every call and rebuilds each fragment from an empty string, so
    ''' choices from an earlier call never carry over.
    ''' </summary>
    Private Sub ShowDataName()
        Cursor.Current = Cursors.WaitCursor
        Dim SQL As String
        Dim Ds As DataSet
        ' Subtracts 543 from the first four characters of the current date and appends the next
        ' four; a value beginning 25670315 gives 20240315.
        Dim strTypeYear As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4)
        Dim strVill As String = ""
        Dim strHosExpse As String = ""
        Dim StrWhere As String
        Dim StrWhere_Result As String
        Dim StrWhere_PID As String

        SQL = ""

        StrWhere_PID = ""
        StrWhere_Result = ""
        StrWhere = ""

        ' Each optional filter applies only when its control is checked; otherwise its fragment
        ' stays empty.
        If chkVill.Checked = True Then
            strVill = " AND C.CLASS = '" & cboClass.SelectedValue & "'"
        Else
            strVill = ""
        End If

        If RadioButton2.Checked = True Then
            StrWhere_PID = " AND CONCAT(D.SCHOOL_TYPE,D.HID) = '" & cboSchool.SelectedValue & "' "

        Else
            StrWhere_PID = ""
        End If

        If CheckBox1.Checked = True Then
            StrWhere = " AND CLASS_ROOM = '" & ComboBox1.SelectedValue & "'"

        Else
            StrWhere = ""
        End If


        ' For indexes 1 to 5, the radio button picks which level column to test, and the selected
        ' index itself is the level value. If no type button is checked, no result filter is
        ' added.
        If cboShow.SelectedIndex > 0 And cboShow.SelectedIndex < 6 Then
            If optType1.Checked = True Then
                StrWhere_Result = " AND NLEVEL = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1'  "

            ElseIf optType2.Checked = True Then
                StrWhere_Result = " AND NLEVEL_2 = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1'  "

            ElseIf optType3.Checked = True Then
                StrWhere_Result = " AND NLEVEL_3 = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1' "

            End If
        Else

            If cboShow.SelectedIndex = 0 Then
                StrWhere_Result = " AND REMARK = '1'  "

            ElseIf cboShow.SelectedIndex = 6 Then
                If optType1.Checked = True Then
                    ' For index 6 with the first or second type, keeps only people who have no
                    ' REMARK '1' record between the two picker dates. Each date goes through the
                    ' same minus-543 year step and is compared unquoted as an eight-digit number.
                    StrWhere_Result = " AND A.PID NOT IN(SELECT PID FROM m_nutrition WHERE REMARK = '1' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))  "

                ElseIf optType2.Checked = True Then
                    StrWhere_Result = " AND A.PID NOT IN(SELECT PID FROM m_nutrition WHERE REMARK = '1' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))  "

                ElseIf optType3.Checked = True Then
                    ' With the third type, index 6 becomes a plain NLEVEL_3 = '6' test.
                    StrWhere_Result = " AND NLEVEL_3 = '" & cboShow.SelectedIndex.ToString & "' AND REMARK = '1' "
                End If

                ''มีภาวะเสี่ยง
            ElseIf cboShow.SelectedIndex = 9 Then
                ' Index 9 applies the date-range exclusion whichever type button is checked.
                StrWhere_Result = " AND A.PID NOT IN(SELECT PID FROM m_nutrition WHERE REMARK = '1' AND (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & " ))  "

            ElseIf cboShow.SelectedIndex = 8 Then
                ' Index 8 needs level 3 in both NLEVEL_2 and NLEVEL_3. Index 7 tests NLEVEL_3 =
                ' '7', and any other index adds no result filter.
                StrWhere_Result = " AND NLEVEL_3 = '3' AND  NLEVEL_2 = '3'  AND REMARK = '1' "

            ElseIf cboShow.SelectedIndex = 7 Then
                StrWhere_Result = " AND NLEVEL_3 = '" & cboShow.SelectedIndex.ToString & "'  AND REMARK = '1' "

            End If
        End If

        Dim Field As String = "A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH" & _
                    ",DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,PROVIDER,NLEVEL,NLEVEL_2,NLEVEL_3,AGEMONTH,IFNULL(REMARK,'0') AS REMARK"

        Dim Tname As String = "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) " & _
            "LEFT JOIN n_school_class C ON(A.PID = C.PID) " & _
            "JOIN n_school D ON(C.HID = D.HID AND C.SCHOOL_TYPE = D.SCHOOL_TYPE) " & _
            "JOIN n_school_type E ON(C.HID = E.HID AND C.SCHOOL_TYPE = E.SCHOOL_TYPE) " & _
            "JOIN l_schooltype_class F ON(D.SCHOOL_TYPE = F.SCHOOLTYPE_CODE AND E.CLASS = F.CLASS_CODE)"

        ' The IFNULL wrappers keep people who have no joined nutrition row, because NULL becomes
        ' '' and passes both tests. Grouping returns one row per person per school.
        Dim Tcondition As String = "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' " & StrWhere_PID & StrWhere_Result & strVill & StrWhere & " GROUP BY A.PID,C.HID,C.SCHOOL_TYPE " & _
            "ORDER BY C.CLASS,NAME,LNAME "

        Ds = ClsBusiness.Lc_Business.SELECT_TABLE(Field, Tname, Tcondition)

        ' When rows come back, DisplayData2 fills the list, and the count uses thousands
        ' separators, so 1234 shows as 1,234.
        If Ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(Ds)
            Label17.Text = "จำนวน " & Ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ' Clears the list so no rows from an earlier search remain beside a zero count.
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If
        Cursor.Current = Cursors.Default

    End Sub

End Class
