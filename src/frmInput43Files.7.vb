' Imports six record files into their TMP_ staging tables and logs each import in m_upload, with
' every method following the same fixed sequence. A method first readies the connection and loads
' rows stamped with vUSERID, STATUS_AF '2' and FILE_ID tmpROWID. It then turns empty values into
' null, retries with the second loader when nothing arrived, deletes rows without HOSPCODE,
' recounts, and writes an m_upload row that it shows in lsvResult. The methods read tmpROWID,
' vUSERID and tmpFilename but never set them, so these must hold the current upload before a call,
' and each method overwrites tmpAmount.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports System.IO

Imports FenvaTro.ClsDataAccess
Imports FenvaTro.ClsBusinessEntity
Imports FenvaTro.ClsBusiness

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the import sequence for the ACCIDENT file into TMP_ACCIDENT; the other methods repeat
    ''' these steps and differ only in the first loader argument, the table, the column list and the
    ''' m_upload label.
    ''' </summary>
    Sub Import_ACCIDENT()

        ' Called before any loader or query so the data-access layer has its connection; each
        ' method repeats the call, so any of them can run on its own.
        Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม ACCIDENT"
        ' The whole import runs synchronously on the UI thread, so the strip is repainted now;
        ' otherwise the new status text would not show until the work below had finished.
        StatusStrip1.Refresh()

        Dim dsx As DataSet

        'เรียกใช้ f10c Business 
        Try
            ' The third argument is the column list followed by a SET clause, so every loaded row
            ' carries the importing user, STATUS_AF '2' and FILE_ID equal to tmpROWID. A missing
            ' file is swallowed and the method goes on with whatever the table then holds.
            Lc_BusinessEntity.load_table(acc, "TMP_ACCIDENT", "(HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            ' Any other load error is shown and rethrown, so the steps below, including the
            ' m_upload insert, do not run and the caller receives the exception.
            Throw ex
        End Try

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_ACCIDENT", tmpROWID)

        dsx = Lc_Business.countm_upload("TMP_ACCIDENT", tmpROWID)
        ' C_AMOUNT from the first row is converted to an integer and formatted with thousands
        ' separators, so 1234 becomes "1,234" and an empty load gives "0".
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' A count of 0 means the first loader brought in nothing for this upload. In that case the
        ' same column spec is tried once with load_table2; if any rows arrived, the retry is
        ' skipped.
        If tmpAmount = 0 Then
            'เรียกใช้ f10c Business 
            Try
                ' This string must stay identical to the one given to load_table so rows from
                ' either loader get the same columns and stamp; errors are handled the same way as
                ' in the first attempt.
                Lc_BusinessEntity.load_table2(acc, "TMP_ACCIDENT", "(HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As System.IO.FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_ACCIDENT", tmpROWID)


        'ลบค่าเริ่นต้นทุกฟิลล์ถ้าไม่มีค่าHOSPCODE
        Lc_BusinessEntity.Delete_table("TMP_ACCIDENT", " WHERE (HOSPCODE IS NULL)")

        'Block tmp_amount 
        dsx = Lc_Business.countm_upload("TMP_ACCIDENT", tmpROWID)
        ' The count is taken again after the second null pass and the HOSPCODE delete, so m_upload
        ' logs only the rows that remain. The null pass must come first so blank HOSPCODE values
        ' match IS NULL. The delete filter has no FILE_ID condition, so it removes such rows for
        ' every upload in the table.
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        'insert ลง m_upload
        Lc_BusinessEntity.InstTables_m_upload("ACCIDENT", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)

        ' The log row is read back by UPLOAD_ID matching tmpROWID, the same value just passed to
        ' InstTables_m_upload, and DisplayData puts it into lsvResult.
        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        ' Forces the list to repaint at once, for the same reason the status strip is refreshed
        ' before the load.
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same sequence for SURVEILLANCE into TMP_SURVEILLANCE. Its 25-column list is the longest
    ''' here, and it is written out twice, so a column added to the table must be added to both
    ''' strings.
    ''' </summary>
    Sub Import_SURVEILLANCE()

        Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม SURVEILLANCE"
        StatusStrip1.Refresh()

        Dim dsx As DataSet

        'เรียกใช้ f10c Business 
        Try
            Lc_BusinessEntity.load_table(sur, "TMP_SURVEILLANCE", "(HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            ' As in every method here, a rethrow ends the import before m_upload is written, so a
            ' failed file leaves no log row.
            Throw ex
        End Try

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_SURVEILLANCE", tmpROWID)

        dsx = Lc_Business.countm_upload("TMP_SURVEILLANCE", tmpROWID)
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' The retry runs only when the first load left zero rows for this upload.
        If tmpAmount = 0 Then
            'เรียกใช้ f10c Business 
            Try
                ' Must match the list given to load_table above, column for column.
                Lc_BusinessEntity.load_table2(sur, "TMP_SURVEILLANCE", "(HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As System.IO.FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_SURVEILLANCE", tmpROWID)


        'ลบค่าเริ่นต้นทุกฟิลล์ถ้าไม่มีค่าHOSPCODE
        Lc_BusinessEntity.Delete_table("TMP_SURVEILLANCE", " WHERE (HOSPCODE IS NULL)")

        'Block tmp_amount 
        dsx = Lc_Business.countm_upload("TMP_SURVEILLANCE", tmpROWID)
        ' The final figure excludes rows dropped for lacking HOSPCODE: if 500 rows loaded and 3
        ' had no HOSPCODE, "497" is logged.
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        'insert ลง m_upload
        Lc_BusinessEntity.InstTables_m_upload("SURVEILLANCE", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)

        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same sequence for WOMEN into TMP_WOMEN, with a 9-column list that has no SEQ column.
    ''' </summary>
    Sub Import_WOMEN()

        Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม WOMEN"
        StatusStrip1.Refresh()

        Dim dsx As DataSet

        'เรียกใช้ f10c Business 
        Try
            Lc_BusinessEntity.load_table(wom, "TMP_WOMEN", "(HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_WOMEN", tmpROWID)

        dsx = Lc_Business.countm_upload("TMP_WOMEN", tmpROWID)
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' An empty first load triggers one retry with load_table2 using the same spec.
        If tmpAmount = 0 Then
            'เรียกใช้ f10c Business 
            Try
                Lc_BusinessEntity.load_table2(wom, "TMP_WOMEN", "(HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As System.IO.FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_WOMEN", tmpROWID)


        'ลบค่าเริ่นต้นทุกฟิลล์ถ้าไม่มีค่าHOSPCODE
        Lc_BusinessEntity.Delete_table("TMP_WOMEN", " WHERE (HOSPCODE IS NULL)")

        'Block tmp_amount 
        dsx = Lc_Business.countm_upload("TMP_WOMEN", tmpROWID)
        ' The recount after the delete is the value stored in m_upload and shown to the user.
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        'insert ลง m_upload
        Lc_BusinessEntity.InstTables_m_upload("WOMEN", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)

        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        ' The displayed row is the one whose UPLOAD_ID equals tmpROWID, so tmpROWID must not
        ' change between the insert and this query.
        DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same sequence for NUTRITION into TMP_NUTRITION with a 13-column list.
    ''' </summary>
    Sub Import_NUTRITION()

        Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม NUTRITION"
        StatusStrip1.Refresh()

        Dim dsx As DataSet

        'เรียกใช้ f10c Business 
        Try
            Lc_BusinessEntity.load_table(nut, "TMP_NUTRITION", "(HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            ' Only FileNotFoundException is ignored; this branch reports every other failure and
            ' rethrows it.
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_NUTRITION", tmpROWID)

        dsx = Lc_Business.countm_upload("TMP_NUTRITION", tmpROWID)
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' An empty first load, where the count is 0, leads to one retry with the second loader.
        If tmpAmount = 0 Then
            'เรียกใช้ f10c Business 
            Try
                Lc_BusinessEntity.load_table2(nut, "TMP_NUTRITION", "(HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As System.IO.FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_NUTRITION", tmpROWID)


        'ลบค่าเริ่นต้นทุกฟิลล์ถ้าไม่มีค่าHOSPCODE
        Lc_BusinessEntity.Delete_table("TMP_NUTRITION", " WHERE (HOSPCODE IS NULL)")

        'Block tmp_amount 
        dsx = Lc_Business.countm_upload("TMP_NUTRITION", tmpROWID)
        ' The count after the delete, e.g. "1,020" for 1020 rows, is what InstTables_m_upload
        ' receives.
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        'insert ลง m_upload
        Lc_BusinessEntity.InstTables_m_upload("NUTRITION", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)

        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same sequence for POSTNATAL into TMP_POSTNATAL with a 10-column list.
    ''' </summary>
    Sub Import_POSTNATAL()

        Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม POSTNATAL"
        StatusStrip1.Refresh()

        Dim dsx As DataSet

        'เรียกใช้ f10c Business 
        Try
            Lc_BusinessEntity.load_table(pon, "TMP_POSTNATAL", "(HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_POSTNATAL", tmpROWID)

        dsx = Lc_Business.countm_upload("TMP_POSTNATAL", tmpROWID)
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' The retry is skipped whenever the first load produced at least one row.
        If tmpAmount = 0 Then
            'เรียกใช้ f10c Business 
            Try
                Lc_BusinessEntity.load_table2(pon, "TMP_POSTNATAL", "(HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As System.IO.FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_POSTNATAL", tmpROWID)


        'ลบค่าเริ่นต้นทุกฟิลล์ถ้าไม่มีค่าHOSPCODE
        Lc_BusinessEntity.Delete_table("TMP_POSTNATAL", " WHERE (HOSPCODE IS NULL)")

        'Block tmp_amount 
        dsx = Lc_Business.countm_upload("TMP_POSTNATAL", tmpROWID)
        ' Recounted after the delete so the logged amount matches what is left in TMP_POSTNATAL
        ' for this upload.
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        'insert ลง m_upload
        Lc_BusinessEntity.InstTables_m_upload("POSTNATAL", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)

        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same sequence for NEWBORNCARE into TMP_NEWBORNCARE. Its 10-column list differs from
    ''' POSTNATAL's, so the two must not be copied between methods.
    ''' </summary>
    Sub Import_NEWBORNCARE()

        Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม NEWBORNCARE"
        StatusStrip1.Refresh()

        Dim dsx As DataSet

        'เรียกใช้ f10c Business 
        Try
            Lc_BusinessEntity.load_table(nbc, "TMP_NEWBORNCARE", "(HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As System.IO.FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_NEWBORNCARE", tmpROWID)

        dsx = Lc_Business.countm_upload("TMP_NEWBORNCARE", tmpROWID)
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' A count of 0 after the first load sends the same spec to load_table2 once.
        If tmpAmount = 0 Then
            'เรียกใช้ f10c Business 
            Try
                Lc_BusinessEntity.load_table2(nbc, "TMP_NEWBORNCARE", "(HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As System.IO.FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'เปลี่ยนค่าว่างเป็นค่า null
        Lc_BusinessEntity.update_table_null("TMP_NEWBORNCARE", tmpROWID)


        'ลบค่าเริ่นต้นทุกฟิลล์ถ้าไม่มีค่าHOSPCODE
        Lc_BusinessEntity.Delete_table("TMP_NEWBORNCARE", " WHERE (HOSPCODE IS NULL)")

        'Block tmp_amount 
        dsx = Lc_Business.countm_upload("TMP_NEWBORNCARE", tmpROWID)
        ' The final count, taken after rows without HOSPCODE are removed, is the amount logged for
        ' NEWBORNCARE.
        tmpAmount = CInt(dsx.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        'insert ลง m_upload
        Lc_BusinessEntity.InstTables_m_upload("NEWBORNCARE", tmpAmount, "1", "", tmpROWID, tmpFilename, Date.Now)

        Dim ds As DataSet
        ds = Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        ' Repaints the result list so the new m_upload row appears without waiting for the message
        ' loop.
        lsvResult.Refresh()

    End Sub

End Class
