' Each public sub here loads one named health-record data file into its matching TMP_ staging
' table, and all of them follow the same fixed sequence. The sequence is: open the database
' connection, load the file, count the rows stamped with the current tmpROWID, retry through a
' second loader if the count is zero, drop rows lacking HOSPCODE, then recount. The final count is
' logged in m_upload and shown in lsvResult. Form-level state links the steps: tmpROWID tags every
' loaded row and the m_upload record, tmpFilename is logged, and tmpAmount carries the count. Each
' sub also reads a per-file source field (dth, ser, dxo, dxi, pxo, pxi).
Imports System.IO

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    '//=<<<<<<<<<<========== Main Sub ==========>>>>>>>>>=\\
    Public Sub Import_DEATH()
        '// connect to database
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        ' The status text reads "checking the number of records in file DEATH"; the other subs
        ' show the same text with their own file name.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DEATH"
        ' Refresh repaints the status strip at once, because the loading below runs on the UI
        ' thread and would otherwise hold back painting until the sub returns.
        StatusStrip1.Refresh()

        ' A FileNotFoundException is swallowed so that a missing source file does not stop the
        ' sequence; the count that follows then finds zero rows and the second loader is tried.
        Try
            ' The column list must follow the field order of the source file. The SET part stamps
            ' every loaded row with the current user, STATUS_AF '2' and FILE_ID = tmpROWID, which
            ' is what the later counts and the m_upload lookup filter on.
            Call ClsBusinessEntity.Lc_BusinessEntity.load_table(dth, "TMP_DEATH", "(HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException
            '// do nothing
        Catch ex As Exception
            ' Any other error is shown to the user and then rethrown, so none of the later steps
            ' run and no m_upload record is written for this file.
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ' This runs on this FILE_ID's rows before the first count, so the count sees the table
        ' after that pass.
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DEATH", tmpROWID)
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DEATH", tmpROWID)
        ' The count is formatted with a group separator and parsed straight back, giving the same
        ' integer: 1234 becomes "1,234" and then 1234 again, under a culture whose group separator
        ' is a comma.
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' A zero count means the first loader stored nothing under this FILE_ID, either because
        ' the file was missing or because it loaded no rows. In that case the same columns and SET
        ' stamps are passed to load_table2.
        If tmpAmount = 0 Then
            Try
                ' The argument string here must stay identical to the first load call; if the file
                ' layout changes, both calls need the new column list.
                Call ClsBusinessEntity.Lc_BusinessEntity.load_table2(dth, "TMP_DEATH", "(HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
                '// do nothing
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ' This is repeated after the optional second load, so rows that came in through
        ' load_table2 get the same pass before cleanup.
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DEATH", tmpROWID)
        ' This delete has no FILE_ID condition, so it removes null-HOSPCODE rows from the whole
        ' staging table, including rows left by earlier uploads.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DEATH", " WHERE (HOSPCODE IS NULL)")
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_DEATH", tmpROWID)
        ' The count is taken again after the delete so that the logged amount excludes removed
        ' rows. For example, 100 loaded rows with 3 lacking HOSPCODE are logged as 97.
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' This logs the upload under the file name DEATH, with the count and the current time both
        ' passed as strings. tmpROWID becomes the UPLOAD_ID read back on the next line.
        Call ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DEATH", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(DateTime.Now))
        ' This reads the log row just written, matching UPLOAD_ID to the same tmpROWID used as
        ' FILE_ID on the staged rows.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        ' DisplayData fills lsvResult from that row, and the Refresh below repaints the list
        ' before the caller moves on to the next file.
        Call DisplayData(ds)
        lsvResult.Refresh()
    End Sub
    '//=<<<<<<<<<<========== Main Sub ==========>>>>>>>>>=\\
    Public Sub Import_SERVICE()
        '// connect to database
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        ' This is the SERVICE variant, reading from ser; apart from the table name and column
        ' list, every step matches Import_DEATH.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม SERVICE"
        StatusStrip1.Refresh()
        Try
            ' This is the widest column list in the file, and it must match the SERVICE field
            ' order exactly because both loaders receive it unchanged.
            Call ClsBusinessEntity.Lc_BusinessEntity.load_table(ser, "TMP_SERVICE", "(HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException
            '// do nothing
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_SERVICE", tmpROWID)
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_SERVICE", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' This has the same zero-count fallback as the other subs; a missing SERVICE file also
        ' ends up here.
        If tmpAmount = 0 Then
            Try
                Call ClsBusinessEntity.Lc_BusinessEntity.load_table2(ser, "TMP_SERVICE", "(HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
                '// do nothing
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_SERVICE", tmpROWID)
        ' As elsewhere, the delete applies to the whole TMP_SERVICE table, not only to this
        ' upload's rows.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_SERVICE", " WHERE (HOSPCODE IS NULL)")
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_SERVICE", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' The type name passed here is what identifies the file in m_upload, so it must stay in
        ' step with the staging table used above.
        Call ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("SERVICE", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(DateTime.Now))
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()
    End Sub
    '//=<<<<<<<<<<========== Main Sub ==========>>>>>>>>>=\\
    Public Sub Import_DIAGNOSIS_OPD()
        '// connect to database
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        ' This is the outpatient diagnosis variant, fed from dxo, with the same load, count,
        ' retry, clean and log sequence.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DIAGNOSIS_OPD"
        StatusStrip1.Refresh()
        Try
            ' The column list names SEQ and DATE_SERV; the same string is passed to load_table2
            ' below.
            Call ClsBusinessEntity.Lc_BusinessEntity.load_table(dxo, "TMP_DIAGNOSIS_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException
            '// do nothing
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DIAGNOSIS_OPD", tmpROWID)
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DIAGNOSIS_OPD", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' If the first load leaves no DIAGNOSIS_OPD rows under this FILE_ID, the second loader is
        ' tried once; its result is not checked before cleanup.
        If tmpAmount = 0 Then
            Try
                Call ClsBusinessEntity.Lc_BusinessEntity.load_table2(dxo, "TMP_DIAGNOSIS_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
                '// do nothing
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DIAGNOSIS_OPD", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_OPD", " WHERE (HOSPCODE IS NULL)")
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_DIAGNOSIS_OPD", tmpROWID)
        ' This recount after the delete is the amount written to m_upload on the next line.
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        Call ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DIAGNOSIS_OPD", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(DateTime.Now))
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()
    End Sub
    '//=<<<<<<<<<<========== Main Sub ==========>>>>>>>>>=\\
    Public Sub Import_DIAGNOSIS_IPD()
        '// connect to database
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        ' This is the inpatient diagnosis variant, fed from dxi.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DIAGNOSIS_IPD"
        StatusStrip1.Refresh()
        Try
            ' This list uses AN, DATETIME_ADMIT and WARDDIAG where the outpatient list used SEQ,
            ' DATE_SERV and CLINIC, so the two diagnosis subs cannot share a column string.
            Call ClsBusinessEntity.Lc_BusinessEntity.load_table(dxi, "TMP_DIAGNOSIS_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDDIAG,DIAGTYPE,DIAGCODE,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException
            '// do nothing
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DIAGNOSIS_IPD", tmpROWID)
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DIAGNOSIS_IPD", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' This is the same zero-count retry, here for TMP_DIAGNOSIS_IPD.
        If tmpAmount = 0 Then
            Try
                Call ClsBusinessEntity.Lc_BusinessEntity.load_table2(dxi, "TMP_DIAGNOSIS_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDDIAG,DIAGTYPE,DIAGCODE,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
                '// do nothing
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DIAGNOSIS_IPD", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DIAGNOSIS_IPD", " WHERE (HOSPCODE IS NULL)")
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_DIAGNOSIS_IPD", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' The logged amount reflects rows kept after the null-HOSPCODE delete.
        Call ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DIAGNOSIS_IPD", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(DateTime.Now))
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()
    End Sub
    '//=<<<<<<<<<<========== Main Sub ==========>>>>>>>>>=\\
    Public Sub Import_PROCEDURE_OPD()
        '// connect to database
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        ' This is the outpatient procedure variant, fed from pxo.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม PROCEDURE_OPD"
        StatusStrip1.Refresh()
        Try
            ' SERVICEPRICE sits between PROCEDCODE and PROVIDER, and the file's fields must appear
            ' in that same order.
            Call ClsBusinessEntity.Lc_BusinessEntity.load_table(pxo, "TMP_PROCEDURE_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException
            '// do nothing
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PROCEDURE_OPD", tmpROWID)
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_PROCEDURE_OPD", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' This is the zero-count fallback through load_table2 with the identical column string.
        If tmpAmount = 0 Then
            Try
                Call ClsBusinessEntity.Lc_BusinessEntity.load_table2(pxo, "TMP_PROCEDURE_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
                '// do nothing
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PROCEDURE_OPD", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_OPD", " WHERE (HOSPCODE IS NULL)")
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_PROCEDURE_OPD", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' The log entry and the display that follows use the same tmpROWID, so that value must not
        ' change between these calls.
        Call ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("PROCEDURE_OPD", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(DateTime.Now))
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()
    End Sub
    '//=<<<<<<<<<<========== Main Sub ==========>>>>>>>>>=\\
    Public Sub Import_PROCEDURE_IPD()
        '// connect to database
        Call ClsDataAccess.Lc_DataAcc.getDB_Conn()
        ' This is the inpatient procedure variant, fed from pxi.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม PROCEDURE_IPD"
        StatusStrip1.Refresh()
        Try
            ' This list adds TIMESTART and TIMEFINISH after PROCEDCODE, giving eleven columns, and
            ' both loader calls must keep it unchanged.
            Call ClsBusinessEntity.Lc_BusinessEntity.load_table(pxi, "TMP_PROCEDURE_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,PROCEDCODE,TIMESTART,TIMEFINISH,SERVICEPRICE,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException
            '// do nothing
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PROCEDURE_IPD", tmpROWID)
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_PROCEDURE_IPD", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' This is the same retry, used when the first load leaves zero rows under this FILE_ID.
        If tmpAmount = 0 Then
            Try
                Call ClsBusinessEntity.Lc_BusinessEntity.load_table2(pxi, "TMP_PROCEDURE_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,PROCEDCODE,TIMESTART,TIMEFINISH,SERVICEPRICE,PROVIDER,D_UPDATE) SET USER_REC = '" & ModVariable.vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
                '// do nothing
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PROCEDURE_IPD", tmpROWID)
        ' This deletes null-HOSPCODE rows from the whole TMP_PROCEDURE_IPD table before the final
        ' count.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PROCEDURE_IPD", " WHERE (HOSPCODE IS NULL)")
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_PROCEDURE_IPD", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0"))
        ' This records the PROCEDURE_IPD upload; the display steps below then show its m_upload
        ' row.
        Call ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("PROCEDURE_IPD", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(DateTime.Now))
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        Call DisplayData(ds)
        lsvResult.Refresh()
    End Sub
End Class
