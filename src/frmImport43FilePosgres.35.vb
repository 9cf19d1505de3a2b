' Pulls inpatient diagnosis rows from a remote ODBC source into the local m_diagnosis_ipd table,
' then runs validation flags over local rows. DIAGNOSIS_IPD builds its remote query from a script
' row stored in l_script_43_p3, limited to a date window. The window starts at the newest D_UPDATE
' already imported with FILE_ID '0', or comes from the two date pickers. Each remote row is
' inserted, or replaces an older local copy. A second pass then sets the sex, ICD and age flags on
' every local row that still lacks one.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Zip.ZipConstants
Imports ICSharpCode.SharpZipLib.Core
Imports System.Net.Mail

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub DIAGNOSIS_IPD()

        Cursor.Current = Cursors.WaitCursor
        Dim iCount As Integer = 0

        Dim tmpStartTime As String = ""
        Dim tmpUpdateTime As String = Me.tmpUpdateTime
        ' Only rows written by this import carry FILE_ID '0', so this finds where the previous run
        ' stopped.
        Dim dtImportDa As DataSet = Lc_Business.SELECT_TABLE("D_UPDATE", " m_diagnosis_ipd ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")

        If dtImportDa.Tables(0).Rows.Count > 0 Then
            ' D_UPDATE is read as a compact yyyyMMdd... string, so "20240305120000" becomes
            ' "2024-03-05" for the lower bound.
            tmpStartTime = dtImportDa.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(0, 4) + "-" + dtImportDa.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(4, 2) + "-" + dtImportDa.Tables(0).Rows(0)("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' When nothing has been imported yet, this string sorts below any real date, so the
            ' whole history is fetched.
            tmpStartTime = "00000000000000"
        End If

        Dim tmpSQL1 As String = ""
        Dim tmpSQL2 As String = ""
        Dim tmpSQL3 As String = ""
        Dim tmpSQL4 As String = ""

        ' The script row supplies the select list, the FROM clause, a base WHERE clause and the
        ' expression used for the date window. If the row is missing, all four stay empty.
        Dim dsL As DataSet = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DIAGNOSIS_IPD' ")
        If (dsL.Tables(0).Rows.Count > 0) Then
            tmpSQL1 = dsL.Tables(0).Rows(0)("SQL1")
            tmpSQL2 = dsL.Tables(0).Rows(0)("SQl2")
            tmpSQL3 = dsL.Tables(0).Rows(0)("SQl3")
            tmpSQL4 = dsL.Tables(0).Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked Then
            ' The picker year is shifted down by 543, so a formatted 25670305 becomes
            ' "2024-03-05". Both bounds are then comparable with the remote date expression.
            tmpStartTime = CStr(CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) + "-" + DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) + "-" + DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
            tmpUpdateTime = CStr(CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) + "-" + DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) + "-" + DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
        End If

        Dim conn As New OdbcConnection
        Dim DtSet As DataSet = New DataSet
        Dim DA As OdbcDataAdapter

        Dim cs1 As String = "Dsn=PG;database=" + txtDatabaseName.Text + ";server=" + txtHost.Text + ";port=" + txtPort.Text + ";uid=" + txtUserID.Text + ";pwd=" + txtPassword.Text + ""
        ' The window is half-open: rows dated on tmpUpdateTime itself are left for the next run.
        Dim sql1 As String = "SELECT " + tmpSQL1 + " FROM " + tmpSQL2 + " WHERE " + tmpSQL3 + " AND ((" + tmpSQL4 + ") >= '" + tmpStartTime + "' AND (" + tmpSQL4 + ") < '" + tmpUpdateTime + "' ) "

        With conn
            If (.State = ConnectionState.Open) Then .Close()
            .ConnectionString = cs1
            .Open()
        End With

        DA = New OdbcDataAdapter(sql1, cs1)
        DA.Fill(DtSet)

        conn.Close()

        If DtSet.Tables(0).Rows.Count > 0 Then
            For i = 0 To DtSet.Tables(0).Rows.Count - 1
                Dim CID As [Object] = DtSet.Tables(0).Rows(i)("CID") : Dim AN As [Object] = DtSet.Tables(0).Rows(i)("AN") : Dim WARDDIAG As [Object] = DtSet.Tables(0).Rows(i)("WARDDIAG") : Dim DIAGCODE As [Object] = DtSet.Tables(0).Rows(i)("DIAGCODE") : Dim D_update As [Object] = DtSet.Tables(0).Rows(i)("D_UPDATE")
                ' A local row is identified by CID, AN, WARDDIAG and DIAGCODE together.
                Dim dtS As DataSet = Lc_Business.SELECT_TABLE("PID,D_UPDATE", "m_diagnosis_ipd", " WHERE CID = '" & SqlText(CID) & "' AND AN = '" & SqlText(AN) & "' AND WARDDIAG = '" & SqlText(WARDDIAG) & "' AND DIAGCODE = '" & SqlText(DIAGCODE) & "' ")

                If dtS.Tables(0).Rows.Count > 0 Then
                    ' The local copy is replaced only when its D_UPDATE is strictly older than the
                    ' remote one. Equal or newer local rows are left untouched but still counted
                    ' below.
                    If dtS.Tables(0).Rows(0)("D_UPDATE") < D_update Then

                        Lc_BusinessEntity.Delete_table("m_diagnosis_ipd", " WHERE CID = '" & SqlText(CID) & "' AND AN = '" & SqlText(AN) & "' AND WARDDIAG = '" & SqlText(WARDDIAG) & "' AND DIAGCODE = '" & SqlText(DIAGCODE) & "' ")

                        Lc_BusinessEntity.Insertm_table("m_diagnosis_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDDIAG,DIAGTYPE,DIAGCODE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" + vHcode + "','" & SqlText(DtSet.Tables(0).Rows(i)("PID")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("AN")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("DATETIME_ADMIT")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("WARDDIAG")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("DIAGTYPE")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("DIAGCODE")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                        "'" & SqlText(DtSet.Tables(0).Rows(i)("CID")) & "'," & _
                        "'" & vUSERID & "'," & _
                        "'2'," & _
                        "'3','0' " & "")
                    End If
                Else
                    Lc_BusinessEntity.Insertm_table("m_diagnosis_ipd (HOSPCODE,PID,AN,DATETIME_ADMIT,WARDDIAG,DIAGTYPE,DIAGCODE,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" + vHcode + "','" & SqlText(DtSet.Tables(0).Rows(i)("PID")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("AN")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("DATETIME_ADMIT")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("WARDDIAG")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("DIAGTYPE")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("DIAGCODE")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("PROVIDER")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("D_UPDATE")) & "'," & _
                    "'" & SqlText(DtSet.Tables(0).Rows(i)("CID")) & "'," & _
                    "'" & vUSERID & "'," & _
                    "'2'," & _
                    "'3','0' " & "")
                End If

                iCount += 1
                Label8.Text = "นำเข้าได้ " & iCount & " รายการ"
                Label8.Refresh()

                ' Integer division is not used, so 3 of 7 rows gives 42.857, which rounds to 43
                ' when assigned to the integer Value.
                ProgressBar1.Value = ((i + 1) * 100) / DtSet.Tables(0).Rows.Count
                ProgressBar1.Refresh()

            Next
        End If

        ' This covers every local row missing any flag, including rows from earlier runs, not only
        ' the ones just inserted.
        Dim DSchk As DataSet = Lc_Business.SELECT_TABLE(" ROWID ", " m_diagnosis_ipd ", " WHERE IFNULL(FLAG_SEX,'') = '' OR IFNULL(FLAG_ICD,'') = '' OR IFNULL(FLAG_AGE,'') = '' ")
        If DSchk.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For i = 0 To DSchk.Tables(0).Rows.Count - 1
                Dim rowId As String = DSchk.Tables(0).Rows(i)("ROWID")

                ' All three flags are first set to '1' (passed). Each check below can only lower
                ' its own flag to '0' and set STATUS_AF '3', so this reset must come first. Rows
                ' without a matching person or ICD code keep '1'.
                Lc_BusinessEntity.Updatem_table(" m_diagnosis_ipd B ", " FLAG_SEX = '1',FLAG_ICD = '1',FLAG_AGE = '1'", " ROWID = '" + rowId + "' ")
                ' Age is the year difference minus one when the admission month-day falls before
                ' the birthday. Admitted 20240301 and born 2000-06-15 gives 24 - 1 = 23, which is
                ' checked against AGEMIN and AGEMAX only for codes with CHK_ICD 'Y'.
                Lc_BusinessEntity.Updatem_table(" m_diagnosis_ipd A JOIN m_person B ON(A.CID = B.CID) JOIN l_icd10 C ON(A.DIAGCODE = C.CODE) ", " FLAG_AGE = '0',A.STATUS_AF = '3'", "  C.CHK_ICD = 'Y' AND ((DATE_FORMAT(SUBSTR(DATETIME_ADMIT,1,8),'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(SUBSTR(DATETIME_ADMIT,1,8),'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) < C.AGEMIN OR (DATE_FORMAT(SUBSTR(DATETIME_ADMIT,1,8),'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(SUBSTR(DATETIME_ADMIT,1,8),'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) > C.AGEMAX) AND A.ROWID = '" + rowId + "' ")
                ' A code is flagged when it is limited to F and the person's SEX is '1', or
                ' limited to M and SEX is '2'. Codes marked B are never flagged.
                Lc_BusinessEntity.Updatem_table(" m_diagnosis_ipd A JOIN m_person B ON(A.CID = B.CID) JOIN l_icd10 C ON(A.DIAGCODE = C.CODE) ", " FLAG_SEX = '0',A.STATUS_AF = '3'", "  C.CHK_ICD = 'Y' AND C.SEX <> 'B' AND ((B.SEX = '1' AND C.SEX = 'F') OR (B.SEX = '2' AND C.SEX = 'M')) AND A.ROWID = '" + rowId + "' ")
                ' An inactive code (STATUS '0') fails only when the admission date is later than
                ' its DATEEXPIRE.
                Lc_BusinessEntity.Updatem_table(" l_icd10 A JOIN m_diagnosis_ipd B ON(A.CODE = B.DIAGCODE) ", " FLAG_ICD = '0',B.STATUS_AF = '3' ", " A.STATUS = '0' AND SUBSTR(DATETIME_ADMIT,1,8) > DATEEXPIRE AND B.ROWID = '" + rowId + "' ")
                ProgressBar1.Value = ((i + 1) * 100) / DSchk.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next

        End If

        Cursor.Current = Cursors.Default

    End Sub


End Class
