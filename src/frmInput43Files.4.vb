' Loads six data files (HOME, ICF, PROVIDER, ADDRESS, DRUGALLERGY, CARD) into their TMP_ staging
' tables and records how many rows each one produced. Each Import_ method takes the same path. It
' opens the connection and bulk loads the file through load_table, stamping every row with the
' user, STATUS_AF '2' and the upload's row id. It counts the rows and retries with load_table2
' when the count is zero. It then drops rows with null keys, recounts, writes an m_upload entry
' and reads that entry back for lsvResult. The methods depend on form state set beforehand: file
' references such as hom or crd, vUSERID, tmpROWID and tmpFilename. Each call overwrites the
' shared tmpAmount.
Imports System.IO
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.OleDb
Imports System.Data

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stages the HOME file; its rows are keyed by HOSPCODE and HID, and a row is deleted as empty
    ''' only when both are null.
    ''' </summary>
    Public Sub Import_HOME()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        ' The status text is set and the strip refreshed at once so the message paints before the
        ' load blocks the UI thread.
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม HOME"
        StatusStrip1.Refresh()
        Dim tmpds As System.Data.DataSet

        Try
            ' The third argument is the column list in file order followed by a SET clause, so
            ' every loaded row gets USER_REC, STATUS_AF = '2' and FILE_ID = tmpROWID; the same
            ' tmpROWID is passed to the count, cleanup and m_upload steps below.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(hom, "TMP_HOME", "(HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN," & _
                                                                       "ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE," & _
                                                                       "NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY," & _
                                                                       "CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE) " & _
                                                                       "SET USER_REC = '" & vUSERID & "' , " & _
                                                                       " STATUS_AF = '2', " & _
                                                                       "FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException

        Catch ee As Exception
            ' A missing file is swallowed by the empty catch above and the method carries on to
            ' count and log; any other failure is shown and rethrown, so the count and the
            ' m_upload entry are skipped.
            MessageBox.Show("(" & ee.Message & ")")
            Throw ee
        End Try
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_HOME", tmpROWID)
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_HOME", tmpROWID)
        ' C_AMOUNT is converted to an integer and formatted with thousands separators, e.g. 1234
        ' becomes "1,234"; this formatted value is what the zero test and InstTables_m_upload
        ' receive.
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ' A zero count after the first load triggers a second attempt through load_table2 with the
        ' same columns and SET clause; when the first load produced rows this branch is skipped,
        ' so the file is not loaded twice.
        If tmpAmount = 0 Then

            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(hom, "TMP_HOME", "(HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN," & _
                                                                                 "ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE," & _
                                                                                 "NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY," & _
                                                                                 "CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE) " & _
                                                                                 "SET USER_REC = '" & vUSERID & "' , " & _
                                                                                 " STATUS_AF = '2', " & _
                                                                                 "FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
            Catch ee As Exception
                MessageBox.Show("(" & ee.Message & ")")
                Throw ee
            End Try
        End If
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_HOME", tmpROWID)
        ' The delete filter is not limited to FILE_ID, so any TMP_HOME row with both HOSPCODE and
        ' HID null is removed, not only rows from this upload.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_HOME", " WHERE (HOSPCODE IS NULL AND HID IS NULL)")
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_HOME", tmpROWID)
        ' Recounting after the delete keeps removed rows out of the logged amount; e.g. 500 loaded
        ' rows with 2 empty ones log "498".
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' The entry is logged under the file name HOME with the formatted count, keyed by tmpROWID
        ' and stamped with the current time.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("HOME", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)
        ' Reading the entry back by UPLOAD_ID has to follow the insert, since DisplayData shows
        ' what this query returns.
        tmpds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(tmpds)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Same sequence as Import_HOME for the ICF file, writing into TMP_ICF.
    ''' </summary>
    Public Sub Import_ICF()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม ICF"
        StatusStrip1.Refresh()
        Dim tmpds As System.Data.DataSet

        Try
            ' The columns end in D_UPDATE and the SET clause stamps the same three tracking fields
            ' as the other imports.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(icf, "TMP_ICF", "(HOSPCODE,DISABID,PID,SEQ,DATE_SERV,ICF,QUALIFIER,PROVIDER,D_UPDATE) " & _
                                                                       "SET USER_REC = '" & vUSERID & "' , " & _
                                                                       " STATUS_AF = '2', " & _
                                                                       "FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException

        Catch ee As Exception
            MessageBox.Show("(" & ee.Message & ")")
            Throw ee
        End Try
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ICF", tmpROWID)
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_ICF", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ' Only an empty first load reaches load_table2; its arguments mirror the first call
        ' exactly.
        If tmpAmount = 0 Then

            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(icf, "TMP_ICF", "(HOSPCODE,DISABID,PID,SEQ,DATE_SERV,ICF,QUALIFIER,PROVIDER,D_UPDATE) " & _
                                                                                "SET USER_REC = '" & vUSERID & "' , " & _
                                                                                " STATUS_AF = '2', " & _
                                                                                "FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
            Catch ee As Exception
                MessageBox.Show("(" & ee.Message & ")")
                Throw ee
            End Try
        End If
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ICF", tmpROWID)
        ' Rows are dropped on HOSPCODE alone, so a row that has a HOSPCODE is kept even when its
        ' other columns are empty.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ICF", " WHERE (HOSPCODE IS NULL)")
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_ICF", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' The logged count is the post-delete figure, so it matches what is left in TMP_ICF for
        ' this upload.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("ICF", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)
        tmpds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(tmpds)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Differs from the other imports in its SET clause: each row also gets STATUS = '1' and
    ''' PROVIDER_OLD set from the PROVIDER value just read from the file.
    ''' </summary>
    Public Sub Import_PROVIDER()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม PROVIDER"
        StatusStrip1.Refresh()

        Dim tmpds As System.Data.DataSet

        Try
            ' PROVIDER_OLD = PROVIDER copies the loaded column, so both columns start out equal
            ' for every row of this file.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(pvd, "TMP_PROVIDER", "(HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH," & _
                                                                   "PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE) " & _
                                                                   "SET USER_REC = '" & vUSERID & "' , " & _
                                                                   "STATUS = '1', STATUS_AF = '2', FILE_ID = '" & tmpROWID & "',PROVIDER_OLD = PROVIDER ")
        Catch ex As FileNotFoundException

        Catch ee As Exception
            MessageBox.Show("(" & ee.Message & ")")
            Throw ee
        End Try

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PROVIDER", tmpROWID)
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_PROVIDER", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        If tmpAmount = 0 Then

            Try
                ' The retry uses the same assignments, so STATUS and PROVIDER_OLD are stamped
                ' identically whichever load succeeds.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(pvd, "TMP_PROVIDER", "(HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH," & _
                                                                                    "PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE) " & _
                                                                                    "SET USER_REC = '" & vUSERID & "' ," & _
                                                                                    "STATUS = '1', STATUS_AF = '2', FILE_ID = '" & tmpROWID & "',PROVIDER_OLD = PROVIDER")
            Catch ex As FileNotFoundException
            Catch ee As Exception
                MessageBox.Show("(" & ee.Message & ")")
                Throw ee
            End Try
        End If
        '==========================================
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PROVIDER", tmpROWID)
        ' As with HOME, a row is deleted only when both HOSPCODE and PROVIDER are null, across the
        ' whole table.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PROVIDER", " WHERE (HOSPCODE IS NULL AND PROVIDER IS NULL)")
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_PROVIDER", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' The count is logged under the name PROVIDER after the empty rows are gone.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("PROVIDER", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)
        tmpds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(tmpds)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Stages the ADDRESS file; unlike most imports it also keeps the final row count in a form
    ''' field.
    ''' </summary>
    Public Sub Import_ADDRESS()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม ADDRESS"
        StatusStrip1.Refresh()

        Dim tmpds As System.Data.DataSet

        Try
            ' The columns run from HOSPCODE and PID to MOBILE and D_UPDATE, with the usual
            ' tracking fields set per row.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(add, "TMP_ADDRESS", "(HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO," & _
                                                                   "HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE) " & _
                                                                   "SET USER_REC = '" & vUSERID & "' , " & _
                                                                   " STATUS_AF = '2', " & _
                                                                   "FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException

        Catch ee As Exception
            MessageBox.Show("(" & ee.Message & ")")
            Throw ee
        End Try
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ADDRESS", tmpROWID)
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_ADDRESS", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ' A zero count here, including the case where the file was missing, sends control to the
        ' load_table2 retry.
        If tmpAmount = 0 Then

            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(add, "TMP_ADDRESS", "(HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO," & _
                                                                                     "HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE) " & _
                                                                                     "SET USER_REC = '" & vUSERID & "' , " & _
                                                                                     " STATUS_AF = '2', " & _
                                                                                     "FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException

            Catch ee As Exception
                MessageBox.Show("(" & ee.Message & ")")
                Throw ee
            End Try
        End If
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ADDRESS", tmpROWID)

        ' Rows without a HOSPCODE are deleted before the final count.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ADDRESS", " WHERE (HOSPCODE IS NULL)")
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_ADDRESS", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' Besides the formatted string, the raw C_AMOUNT value is stored in tmpAddressAmount
        ' without the thousands formatting.
        tmpAddressAmount = (tmpds.Tables(0).Rows(0).Item("C_AMOUNT"))
        ' The ADDRESS entry records the formatted post-delete count for this upload id.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("ADDRESS", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)
        tmpds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(tmpds)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Stages the DRUGALLERGY file through the same load, retry, cleanup and logging steps.
    ''' </summary>
    Public Sub Import_DRUGALLERGY()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DRUGALLERGY"
        StatusStrip1.Refresh()
        Dim tmpds As System.Data.DataSet

        Try
            ' The eleven file columns map in order from HOSPCODE to D_UPDATE before the SET clause
            ' is applied.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(rxa, "TMP_DRUGALLERGY", "(HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE) " & _
                                                                   "SET USER_REC = '" & vUSERID & "' , " & _
                                                                   " STATUS_AF = '2', " & _
                                                                   "FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException

        Catch ee As Exception
            MessageBox.Show("(" & ee.Message & ")")
            Throw ee
        End Try
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DRUGALLERGY", tmpROWID)
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_DRUGALLERGY", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ' The retry fires only when no rows were counted after the first load.
        If tmpAmount = 0 Then

            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(rxa, "TMP_DRUGALLERGY", "(HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE) " & _
                                                                                        "SET USER_REC = '" & vUSERID & "' , " & _
                                                                                        " STATUS_AF = '2', " & _
                                                                                        "FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
            Catch ee As Exception
                MessageBox.Show("(" & ee.Message & ")")
                Throw ee
            End Try
        End If
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DRUGALLERGY", tmpROWID)
        ' Cleanup keys on HOSPCODE only, matching ICF, ADDRESS and CARD.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUGALLERGY", " WHERE (HOSPCODE IS NULL)")
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_DRUGALLERGY", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' The count logged here excludes the rows removed just above.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DRUGALLERGY", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)
        tmpds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(tmpds)
        lsvResult.Refresh()
    End Sub

    ''' <summary>
    ''' Stages the CARD file and, like ADDRESS, keeps its final count in a form field.
    ''' </summary>
    Public Sub Import_CARD()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม CARD"
        StatusStrip1.Refresh()
        Dim tmpds As System.Data.DataSet

        Try
            ' The column list covers both INSTYPE_OLD and INSTYPE_NEW as separate file columns.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(crd, "TMP_CARD", "(HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE) " & _
                                                                   "SET USER_REC = '" & vUSERID & "' , " & _
                                                                   " STATUS_AF = '2', " & _
                                                                   "FILE_ID = '" & tmpROWID & "'")
        Catch ex As FileNotFoundException

        Catch ee As Exception
            MessageBox.Show("(" & ee.Message & ")")
            Throw ee
        End Try
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CARD", tmpROWID)
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_CARD", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ' An empty first load is retried through load_table2 with the same arguments.
        If tmpAmount = 0 Then

            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(crd, "TMP_CARD", "(HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE) " & _
                                                                                "SET USER_REC = '" & vUSERID & "' , " & _
                                                                                " STATUS_AF = '2', " & _
                                                                                "FILE_ID = '" & tmpROWID & "'")
            Catch ex As FileNotFoundException
            Catch ee As Exception
                MessageBox.Show("(" & ee.Message & ")")
                Throw ee
            End Try
        End If
        '==========================================

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CARD", tmpROWID)
        ' Rows with no HOSPCODE are removed before the count is taken.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CARD", " WHERE (HOSPCODE IS NULL)")
        tmpds = ClsBusiness.Lc_Business.countm_upload("TMP_CARD", tmpROWID)
        tmpAmount = CInt(tmpds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' tmpCardAmount receives the raw C_AMOUNT value, while tmpAmount holds the formatted
        ' string.
        tmpCardAmount = (tmpds.Tables(0).Rows(0).Item("C_AMOUNT"))
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("CARD", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)
        tmpds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        ' lsvResult is refreshed after DisplayData so the CARD entry shows at once.
        Call DisplayData(tmpds)
        lsvResult.Refresh()
    End Sub

End Class
