' Imports outpatient diagnosis rows from a PostgreSQL hospital database over ODBC into the local
' m_diagnosis_opd table, then flags each row for age, sex and code-expiry problems. DIAGNOSIS_OPD
' reads the newest D_UPDATE among rows with FILE_ID '0' and uses it to choose a full load grouped
' by visit month or an incremental load keyed by visit id. It lists the qualifying discharged
' visits, and for each one runs a detail query built from SQL fragments stored in l_script_43_p3.
' A row is inserted when new and replaced only when its source D_UPDATE is newer; a second pass
' then checks the rows against m_person and l_icd10.
Imports System.Data.Odbc
Imports System.Math

Imports System.Data.SqlClient   'กรณี sql server 2008 
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Text.RegularExpressions
Imports Microsoft.Reporting
Imports Microsoft.Reporting.WinForms

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

    Private Sub DIAGNOSIS_OPD()

        Dim CDiagnosis_OPD As OdbcConnection
        Dim ODA_sup As OdbcDataAdapter
        Dim ds_sup As DataSet
        Dim ds_data As DataSet
        Dim ds As DataSet

        Dim strSQL As String
        Dim ConnString As String

        Cursor.Current = Cursors.WaitCursor

        Dim inti As Integer = 0 ' นำเข้า
        Dim tmp_DATE_SERV As String = ""

        Dim Xdate As String = tmpUpdateTime
        ' Only rows this import wrote carry FILE_ID '0', so their newest D_UPDATE marks where the
        ' last run stopped.
        ds = ClsBusiness.SELECT_TABLE("D_UPDATE", " m_diagnosis_opd ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' D_UPDATE is read as yyyyMMdd followed by other digits, so "20140318103000" becomes
            ' "2014-03-18" for the lower bound.
            tmp_DATE_SERV = ds.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(0, 4) & "-" & ds.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(4, 2) & "-" & ds.Tables(0).Rows(0).Item("D_UPDATE").ToString().Substring(6, 2)
        Else
            tmp_DATE_SERV = "00000000000000"
        End If


        CDiagnosis_OPD = New OdbcConnection

        ds_sup = New DataSet

        ConnString = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""
        strSQL = ""
        If tmp_DATE_SERV = "00000000000000" Then
            ' The discharge time is stored with a Buddhist-era year and separators, so the year
            ' has 543 subtracted and '-', ',' and ':' are stripped; "2557-03-18,10:30:00" becomes
            ' "20140318103000" before it is compared with the two bounds. Only visits with status
            ' 3 and both money and doctor discharge set to '1' qualify.
            strSQL = "SELECT SUBSTRING(t_visit.visit_begin_visit_time,1,7) AS DATE_SERV FROM t_visit WHERE " & _
            " t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1'" & _
            " and t_visit.visit_doctor_discharge_status ='1'" & _
            " and length(visit_staff_doctor_discharge_date_time) > 10" & _
            " and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null'" & _
            " and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= ?" & _
            " and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= ?) " & _
            " GROUP BY SUBSTRING(t_visit.visit_begin_visit_time,1,7)"
        Else
            ' Returns one row per visit id, so the loop below runs one detail query per visit
            ' instead of one per month.
            strSQL = "SELECT t_visit.t_visit_id AS DATE_SERV FROM t_visit WHERE " & _
            " t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1'" & _
            " and t_visit.visit_doctor_discharge_status ='1'" & _
            " and length(visit_staff_doctor_discharge_date_time) > 10" & _
            " and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null'" & _
            " and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= ?" & _
            " and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= ?) " & _
            " GROUP BY t_visit.t_visit_id "
        End If



        With CDiagnosis_OPD
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = ConnString
            .Open()
        End With

        ODA_sup = New OdbcDataAdapter(strSQL, ConnString)
        ' ODBC binds "?" markers by position, not by name, so the first value added fills the
        ' lower bound and the second the upper bound; the order of these two calls must match the
        ' query.
        ODA_sup.SelectCommand.Parameters.AddWithValue("@DATE_FROM", tmp_DATE_SERV)
        ' A Nothing upper bound is sent as an empty string.
        ODA_sup.SelectCommand.Parameters.AddWithValue("@DATE_TO", If(Xdate, ""))
        ODA_sup.Fill(ds_sup)
        CDiagnosis_OPD.Close()

        If ds_sup.Tables(0).Rows.Count > 0 Then

            ProgressBar1.Value = 0


            For a As Integer = 0 To ds_sup.Tables(0).Rows.Count - 1
                Dim fdate_serv As String

                fdate_serv = ds_sup.Tables(0).Rows(a).Item("DATE_SERV")

                Dim strSelect As String
                Dim strFrom As String
                Dim strWhere As String
                Dim strD_UPDATE As String

                strSelect = "" : strFrom = "" : strWhere = "" : strD_UPDATE = ""


                ' The column list, FROM clause and extra conditions come from l_script_43_p3. SQl3
                ' is appended after the key condition, so any text stored there must start with
                ' its own connective such as AND. If no script row exists, all three fragments
                ' stay empty.
                ds = ClsBusiness.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = 'DIAGNOSIS_OPD' ")
                If ds.Tables(0).Rows.Count > 0 Then
                    strSelect = ds.Tables(0).Rows(0).Item("SQL1")
                    strFrom = ds.Tables(0).Rows(0).Item("SQl2")
                    strWhere = ds.Tables(0).Rows(0).Item("SQl3")
                    strD_UPDATE = ds.Tables(0).Rows(0).Item("D_UPDATE")
                End If


                If chkDate.Checked = True Then
                    tmp_DATE_SERV = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2)
                    Xdate = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)
                End If
                ds_data = New DataSet

                ConnString = "Dsn=PG;database=" & txtDatabaseName.Text & ";server=" & txtHost.Text & ";port=" & txtPort.Text & ";uid=" & txtUserID.Text & ";pwd=" & txtPassword.Text & ""

                strSQL = ""
                If tmp_DATE_SERV = "00000000000000" Then
                    ' The detail query has a single "?" that is bound to fdate_serv below. The
                    ' stored SELECT list must yield SEQ, DIAGCODE, CLINIC, D_UPDATE, PID,
                    ' DATE_SERV, DIAGTYPE, PROVIDER and CID, because the loop reads these by name.
                    strSQL = "SELECT " & strSelect & " FROM " & strFrom & " WHERE SUBSTRING(t_visit.visit_begin_visit_time,1,7) = ? " & strWhere & " "
                Else
                    strSQL = "SELECT " & strSelect & " FROM " & strFrom & " WHERE t_visit.t_visit_id  = ? " & strWhere & " "
                End If


                With CDiagnosis_OPD
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = ConnString
                    .Open()
                End With

                ODA_sup = New OdbcDataAdapter(strSQL, ConnString)
                ODA_sup.SelectCommand.Parameters.AddWithValue("@DATE_SERV", If(fdate_serv, ""))
                ODA_sup.Fill(ds_data)
                CDiagnosis_OPD.Close()


                If ds_data.Tables(0).Rows.Count > 0 Then

                    For i As Integer = 0 To ds_data.Tables(0).Rows.Count - 1
                        Dim fSEQ, fDIAGCODE, fCLINIC, fD_UPDATE As Object


                        fSEQ = ds_data.Tables(0).Rows(i).Item("SEQ")
                        fDIAGCODE = ds_data.Tables(0).Rows(i).Item("DIAGCODE")
                        fCLINIC = ds_data.Tables(0).Rows(i).Item("CLINIC")
                        fD_UPDATE = ds_data.Tables(0).Rows(i).Item("D_UPDATE")

                        ' SEQ, DIAGCODE and CLINIC together identify a local row; only the first
                        ' match's D_UPDATE is compared.
                        ds = ClsBusiness.SELECT_TABLE("SEQ,D_UPDATE", "m_diagnosis_opd", " WHERE SEQ = '" & SqlText(fSEQ) & "' AND DIAGCODE = '" & SqlText(fDIAGCODE) & "' AND CLINIC = '" & SqlText(fCLINIC) & "'")
                        If ds.Tables(0).Rows.Count > 0 Then
                            If ds.Tables(0).Rows(0).Item("D_UPDATE") < fD_UPDATE Then
                                ' The update is done as delete-then-insert, so the local row is
                                ' rebuilt entirely from the source row.
                                ClsBusinessEntity.Delete_table("m_diagnosis_opd", " WHERE SEQ = '" & SqlText(fSEQ) & "' AND DIAGCODE = '" & SqlText(fDIAGCODE) & "' AND CLINIC = '" & SqlText(fCLINIC) & "' ")
                                ClsBusinessEntity.Insertm_table(" m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & SqlText(ds_data.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("SEQ")) & "'," _
                                                                & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("DIAGTYPE")) & "'," _
                                                                & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("DIAGCODE").ToString.Replace("\", "4")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("CLINIC")) & "'," _
                                                                & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                                                & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("CID")) & "'," & "'" & vUSERID & "'," _
                                                                & "'2'," & "'3','0' " & "")
                            End If
                        Else
                            ClsBusinessEntity.Insertm_table(" m_diagnosis_opd (HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "'" & vHcode & "','" & SqlText(ds_data.Tables(0).Rows(i).Item("PID")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("SEQ")) & "'," _
                                 & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("DIAGTYPE")) & "'," _
                                 & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("DIAGCODE").ToString.Replace("\", "4")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("CLINIC")) & "'," _
                                 & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("PROVIDER")) & "'," & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("D_UPDATE")) & "'," _
                                 & "'" & SqlText(ds_data.Tables(0).Rows(i).Item("CID")) & "'," & "'" & vUSERID & "'," _
                                 & "'2'," & "'3','0' " & "")

                        End If

                        inti = inti + 1
                        Label8.Text = "นำเข้าได้ " & inti & " รายการ"
                        Label8.Refresh()
                    Next
                End If

                ' Progress is by outer row; with 12 visits or months, finishing the third gives
                ' 3*100/12 = 25.
                ProgressBar1.Value = ((a + 1) * 100) / ds_sup.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next
        End If

        '---- 20140318
        'FLAG_SEX
        '0 เพศไม่ตรงกัน
        '1 เพศตรงกัน
        '9 ยังไม่ได้ตรวจสอบ

        'FLAG_AGE
        '0 อายุไม่ตรงกัน
        '1 อายุตรงกัน
        '9 ยังไม่ได้ตรวจสอบ

        'FLAG_ICD
        '0 ICD10 หมดอายุใช้งาน
        '1 ICD10 ยังไม่หมดอายุใช้งาน
        '9 ยังไม่ได้ตรวจสอบ
        ds = ClsBusiness.SELECT_TABLE(" ROWID ", " m_diagnosis_opd ", " WHERE IFNULL(FLAG_SEX,'') = '' OR IFNULL(FLAG_ICD,'') = '' OR IFNULL(FLAG_AGE,'') = '' ")
        If ds.Tables(0).Rows.Count > 0 Then

            ProgressBar1.Value = 0

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim ROWID_m_diagnosis_opd As String
                ROWID_m_diagnosis_opd = ds.Tables(0).Rows(i).Item("ROWID")
                ' All three flags are first set to '1', and the checks below can only lower them
                ' to '0'. This reset must run first, or it would wipe out a failed check. Rows
                ' with no matching person or no l_icd10 code stay at '1'.
                ClsBusinessEntity.Updatem_table(" m_diagnosis_opd B ", " FLAG_SEX = '1',FLAG_ICD = '1',FLAG_AGE = '1',DIAGTYPE2 = DIAGTYPE", " B.ROWID = '" & ROWID_m_diagnosis_opd & "' ")

                ' Age in whole years is the year difference minus one when the service month-day
                ' is before the birth month-day; service 2014-03-18 with birth 2000-05-01 gives 14
                ' - 1 = 13, which fails if it lies outside AGEMIN..AGEMAX. Only codes with CHK_ICD
                ' 'Y' are checked.
                ClsBusinessEntity.Updatem_table(" m_diagnosis_opd A JOIN m_person B ON(A.CID = B.CID) JOIN l_icd10 C ON(A.DIAGCODE = C.CODE) ", " FLAG_AGE = '0',A.STATUS_AF = '3'", "  C.CHK_ICD = 'Y' AND ((DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) < C.AGEMIN OR (DATE_FORMAT(A.DATE_SERV,'%Y')-DATE_FORMAT(B.BIRTH,'%Y') - (DATE_FORMAT(A.DATE_SERV,'00-%m-%d')<DATE_FORMAT(B.BIRTH,'00-%m-%d'))) > C.AGEMAX) AND A.ROWID = '" & ROWID_m_diagnosis_opd & "' ")

                ' A person with SEX '1' fails on a code limited to 'F', and '2' fails on a code
                ' limited to 'M'; codes marked 'B' are never flagged.
                ClsBusinessEntity.Updatem_table(" m_diagnosis_opd A JOIN m_person B ON(A.CID = B.CID) JOIN l_icd10 C ON(A.DIAGCODE = C.CODE) ", " FLAG_SEX = '0',A.STATUS_AF = '3'", "  C.CHK_ICD = 'Y' AND C.SEX <> 'B' AND ((B.SEX = '1' AND C.SEX = 'F') OR (B.SEX = '2' AND C.SEX = 'M')) AND A.ROWID = '" & ROWID_m_diagnosis_opd & "' ")

                ' A code with STATUS '0' fails when the first eight characters of DATE_SERV sort
                ' after its DATEEXPIRE. As with the other checks, a failure also sets STATUS_AF to
                ' '3'.
                ClsBusinessEntity.Updatem_table(" l_icd10 A JOIN m_diagnosis_opd B ON(A.CODE = B.DIAGCODE) ", " FLAG_ICD = '0',B.STATUS_AF = '3' ", " A.STATUS = '0' AND SUBSTR(DATE_SERV,1,8) > DATEEXPIRE AND B.ROWID = '" & ROWID_m_diagnosis_opd & "' ")

                ProgressBar1.Value = ((i + 1) * 100) / ds.Tables(0).Rows.Count
                ProgressBar1.Refresh()
            Next

        End If
        Cursor.Current = Cursors.Default
    End Sub


End Class
