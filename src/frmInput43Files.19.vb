Imports System
Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows
Imports MySql.Data.MySqlClient

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backslashes and single quotes are doubled for a quoted MySQL literal. For example, a'b\c
    ''' becomes a''b\\c.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Two confirmations are needed, and either No leaves every table untouched.
        If MessageBox.Show("ต้องการลบไฟล์ที่นำเข้าใช่หรือไม่?", "ยืนยันการลบไฟล์ที่นำเข้า", _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

            If MessageBox.Show("ยืนยันอีกครั้งเพื่อลบไฟล์และข้อมูลที่นำเข้า", "ยืนยันการลบไฟล์ที่นำเข้า", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then

                Me.Cursor = Cursors.WaitCursor

                ' Each M_TABLE name gets the "m_" prefix to form the data table whose rows carry
                ' FILE_ID.
                Dim dsT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", " ORDER BY m_TABLE")
                If dsT.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To dsT.Tables(0).Rows.Count - 1
                        'm_table
                        Dim strTable As Object = "m_" & dsT.Tables(0).Rows(i).Item("M_TABLE")
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(strTable, " WHERE FILE_ID = '" & SqlText(tmpROWID) & "'")
                    Next i
                End If
                ' The upload rows and the summary row are keyed by the same id that the data
                ' tables hold as FILE_ID.
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_upload", " WHERE UPLOAD_ID = '" & SqlText(tmpROWID) & "'")
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_files_upload", " WHERE ROWID = '" & SqlText(tmpROWID) & "'")

                ' MCH and PP from l_table21 are excluded from this delete.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table21", " WHERE M_TABLE NOT IN('MCH','PP') " & _
                                                                                " ORDER BY m_TABLE")
                If ds.Tables(0).Rows.Count > 0 Then
                    For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        'm_table
                        Dim strTable As Object = "m_" & ds.Tables(0).Rows(i).Item("M_TABLE")
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(strTable, " WHERE FILE_ID = '" & SqlText(tmpROWID) & "'")
                    Next i
                End If

                Me.Cursor = Cursors.Default

            Else
                Exit Sub
            End If

        Else
            Exit Sub
        End If

        MessageBox.Show("ลบไฟล์ข้อมูลที่นำเข้าเรียบร้อยแล้ว", vProgram, _
                        MessageBoxButtons.OK)

        ShowData()
        lsvResult.Items.Clear()


    End Sub

    Private Sub lsvResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvResult.Click
        ' With several items selected, the last one's values remain. With none selected, the
        ' previous values stay and the dialog still opens.
        For i As Integer = 0 To lsvResult.SelectedItems.Count - 1
            Dim lvt As ListViewItem = lsvResult.SelectedItems.Item(i)
            iFileID = lvt.SubItems(0).Text()
            iFile = lvt.SubItems(1).Text()
            tmpAmountInput = lvt.SubItems(5).Text()

        Next i
        Dim f As New frmInputError
        f.ShowDialog()

    End Sub

    Private Sub CheckClinic()

        ' Clinics are matched on characters 2 and 3 of CLINIC_CODE. For example, A123 matches on
        ' 12. Descriptions are copied only from l_clinic rows with STATUS '1'.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp A " & _
                                        "JOIN l_clinic B ON(SUBSTR(A.CLINIC_CODE,2,2) = SUBSTR(B.CLINIC_CODE,2,2))", "A.CLINIC_DESC = B.CLINIC_DESC", " B.STATUS = '1' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp_ipd A " & _
                                        "JOIN l_clinic B ON(SUBSTR(A.CLINIC_CODE,2,2) = SUBSTR(B.CLINIC_CODE,2,2))", "A.CLINIC_DESC = B.CLINIC_DESC", " B.STATUS = '1' ")

        ' This marks rows active when characters 2 and 3 of the code appear anywhere in l_clinic,
        ' whatever that row's STATUS.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp", "STATUS = '1'", "SUBSTR(CLINIC_CODE,2,2) IN (SELECT SUBSTR(CLINIC_CODE,2,2) FROM l_clinic) ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_clinic_hosp_ipd", "STATUS = '1'", "SUBSTR(CLINIC_CODE,2,2) IN (SELECT SUBSTR(CLINIC_CODE,2,2) FROM l_clinic) ")

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        ' Only uploads with no summary row yet are picked, so pressing refresh again adds no
        ' duplicates. C_COUNT is the number of m_upload rows and S_AMOUNT is their AMOUNT total.
        Dim dsFiles As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("UPLOAD_ID, FILENAME_SEND, " & _
                                                     "SUM(AMOUNT) AS S_AMOUNT, SUM(INPUT) AS S_INPUT, COUNT(*) AS C_COUNT", _
                                                     " m_upload", " WHERE UPLOAD_ID NOT IN(SELECT ROWID FROM m_files_upload) GROUP BY UPLOAD_ID")


        If dsFiles.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsFiles.Tables(0).Rows.Count - 1

                ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_FILE_UPLOAD(dsFiles.Tables(0).Rows(i).Item("UPLOAD_ID"), _
                                                           dsFiles.Tables(0).Rows(i).Item("FILENAME_SEND"), _
                                                           "0", "", tmpNow2, dsFiles.Tables(0).Rows(i).Item("C_COUNT"), _
                                                           dsFiles.Tables(0).Rows(i).Item("S_AMOUNT"), vUSERID)

            Next i

        End If

        ShowData()

    End Sub

    Private Sub Check_DATA(ByVal strTable As String)
        Dim tmpFieldID As String = ""
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,DATE_SEND", "l_table43", " WHERE M_TABLE = '" & SqlText(strTable) & "'")
        Dim strT As String
        If ds.Tables(0).Rows.Count > 0 Then
            tmpFieldID = ds.Tables(0).Rows(0).Item("DATE_SEND")
            ' For D_UPDATE, only the first 8 characters are compared, matching the plain date held
            ' in the other DATE_SEND columns.
            If tmpFieldID = "D_UPDATE" Then
                tmpFieldID = "SUBSTR(D_UPDATE,1,8)"
            Else
                tmpFieldID = tmpFieldID
            End If
            strT = "m_" & strTable
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table(strT, " WHERE " & tmpFieldID & " > " & vProgramExp & "")
        End If

    End Sub

    Private Sub cmdProcSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcSearch.Click
        ' The year has 543 subtracted, and DATE_SEND is compared on its first 8 characters as
        ' text. For example, a picker date rendered as 25670315 becomes '20240315'. Both ends of
        ' the range are inclusive.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,FILENAME,DATE_SEND,FILE_AMOUNT,AMOUNT,PASS,NOTPASS,USER_REC,STATUS", _
                                                     " m_files_upload ", _
                                                    " WHERE (SUBSTR(DATE_SEND,1,8) >= '" & CStr(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "'" & _
                                                    " AND SUBSTR(DATE_SEND,1,8) <= '" & CStr(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "')" & _
                                                    " ORDER BY DATE_SEND DESC ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count is shown with a thousands separator, for example 1,234.
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    ''' <summary>
    ''' CheckLicense must run first, because the deletes below compare against the vProgramExp it
    ''' sets.
    ''' </summary>
    Private Sub CheckExpire()
        'CheckLicense

        CheckLicense(vHcode)

        Dim tmpFieldID As String = ""
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,DATE_SEND,PERSON_USE", "l_table43", " ORDER BY m_TABLE")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim strTable As Object = "m_" & ds.Tables(0).Rows(i).Item("M_TABLE")
                tmpFieldID = ds.Tables(0).Rows(i).Item("DATE_SEND")
                If tmpFieldID <> "D_UPDATE" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table(strTable, " WHERE " & tmpFieldID & " > " & vProgramExp & "")
                Else
                    ' D_UPDATE carries 6 extra digits after the date, so "000000" is appended to
                    ' the expiry date. For example, 20240331 becomes 20240331000000.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table(strTable, " WHERE " & tmpFieldID & " > " & vProgramExp & "000000")
                End If

            Next i
        End If

    End Sub

    ''' <summary>
    ''' vProgramExp is cleared first, and only the first list that contains strHcode supplies the
    ''' date. A code found in no list leaves it empty.
    ''' </summary>
    Private Sub CheckLicense(ByVal strHcode As String)
        vProgramExp = ""
        If Array.IndexOf(ClsLicense.strHospRegis, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire
        ElseIf Array.IndexOf(ClsLicense.strHospRegis1, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire1
        ElseIf Array.IndexOf(ClsLicense.strHospRegis2, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire2
        ElseIf Array.IndexOf(ClsLicense.strHospRegis3, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire3
        ElseIf Array.IndexOf(ClsLicense.strHospRegis4, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire4
        ElseIf Array.IndexOf(ClsLicense.strHospRegis5, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire5
        ElseIf Array.IndexOf(ClsLicense.strHospRegis6, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire6
        ElseIf Array.IndexOf(ClsLicense.strHospRegis7, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire7
        ElseIf Array.IndexOf(ClsLicense.strHospRegis8, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire8
        ElseIf Array.IndexOf(ClsLicense.strHospRegis9, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire9
        ElseIf Array.IndexOf(ClsLicense.strHospRegis10, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire10
        ElseIf Array.IndexOf(ClsLicense.strHospRegis11, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire11
        ElseIf Array.IndexOf(ClsLicense.strHospRegis12, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire12
        ElseIf Array.IndexOf(ClsLicense.strHospRegis13, strHcode) <> -1 Then
            vProgramExp = ClsLicense.strDateExpire13
        End If
    End Sub

End Class
