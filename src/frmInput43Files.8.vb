Imports System.IO
Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escapes a value for use inside a single-quoted SQL literal. A Nothing value becomes an empty
    ''' string through Convert.ToString, so it yields '' and does not fail.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

#Region "Method Import Text File DENTAL"

    ''' <summary>
    ''' Imports the DENTAL file into TMP_DENTAL in a fixed order: load, turn empties to NULL, count,
    ''' maybe load again with load_table2, turn empties to NULL again, drop rows with no HOSPCODE,
    ''' count again, log to m_upload, then show the log row. tmpROWID and tmpFilename must be set
    ''' before this runs.
    ''' </summary>
    Public Sub Import_DENTAL()

        'Check DB Status
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        'สถานะ Load Text File DENTAL
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DENTAL"
        'Refresh StatusStrip
        StatusStrip1.Refresh()

        ' A FileNotFoundException is caught and ignored, so a missing file does not stop the
        ' import. The cleanup, count and m_upload row still run, and they log whatever the table
        ' holds for this FILE_ID.
        Try
            'Module Upload DENTAL  
            ClsBusinessEntity.Lc_BusinessEntity.load_table(den, "TMP_DENTAL",
                                                                           "(HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                           " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            ' Any other error is shown and then rethrown. The rest of the method is skipped, so no
            ' m_upload row is written for this file.
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DENTAL", tmpROWID)

        'Get Amount Records Import m_upload Where TRIM(PID) = ''
        Dim Ds As System.Data.DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DENTAL", tmpROWID)
        ' Only the zero test below reads this first count. The count that gets logged is taken
        ' again after the cleanup.
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'if Amount Records Where TRIM(HCODE) = ''
        'then Runing Load Data from Text File Where D_UPDATE = 28
        If tmpAmount = 0 Then
            ' Runs only when the first count was 0. It uses the same column list and SET values as
            ' the first load, so rows from either path carry the same USER_REC, STATUS_AF '2' and
            ' FILE_ID.
            Try
                'Module Upload DENTAL 
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(den, "TMP_DENTAL",
                                                                               "(HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                               " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")

            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DENTAL", tmpROWID)
        'Del Where trim(HCODE) = '' ลบบรรทัดทิ่่ผูกติดกัน
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DENTAL", " WHERE (HOSPCODE IS NULL)")
        'Get Amount Records Import m_upload Where TRIM(HCODE) = ''
        Ds = ClsBusiness.Lc_Business.countm_upload("TMP_DENTAL", tmpROWID)
        ' This second count is taken after the NULL update and the HOSPCODE IS NULL delete, so it
        ' is the number written to m_upload. The delete matches only NULL, so it relies on
        ' update_table_null running just before it. The delete has no FILE_ID filter, so it
        ' removes rows with a null HOSPCODE from every upload in the table, not just this one.
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'Runing Insert Data To m_upload
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DENTAL", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))

        'ดึงข้อมูลจาก m_upload โดยอ้างอิง UploadID
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & SqlText(tmpROWID) & "'")

        'Call ListView ผลการตรวจสอบ
        DisplayData(Ds)
        'Refresh ListView 
        lsvResult.Refresh()

    End Sub

#End Region
#Region "Method Import Text File SPECIALPP"

    ''' <summary>
    ''' Same steps and order as Import_DENTAL, here for TMP_SPECIALPP with spp and its own column
    ''' list. The six Import_ methods should be changed together.
    ''' </summary>
    Public Sub Import_SPECIALPP()

        'Check DB Status
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        'สถานะ Load Text File SPECIALPP
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม SPECIALPP"
        'Refresh StatusStrip
        StatusStrip1.Refresh()

        ' A missing file is skipped just as in Import_DENTAL. Any other error stops the import
        ' before the m_upload row is written.
        Try
            'Module Upload SPECIALPP        
            ClsBusinessEntity.Lc_BusinessEntity.load_table(spp, "TMP_SPECIALPP",
                                                                           "(HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                           " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_SPECIALPP", tmpROWID)

        'Get Amount Records Import m_upload Where TRIM(PID) = ''
        Dim Ds As System.Data.DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_SPECIALPP", tmpROWID)
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'if Amount Records Where TRIM(HCODE) = ''
        'then Runing Load Data from Text File Where D_UPDATE = 28
        If tmpAmount = 0 Then
            ' Second load, reached only when the first count for this FILE_ID was 0.
            Try
                'Module Upload SPECIALPP        
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(spp, "TMP_SPECIALPP",
                                                                               "(HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                               " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_SPECIALPP", tmpROWID)
        'Del Where trim(HCODE) = '' ลบบรรทัดทิ่่ผูกติดกัน
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_SPECIALPP", " WHERE (HOSPCODE IS NULL)")
        'Get Amount Records Import m_upload Where TRIM(HCODE) = ''
        Ds = ClsBusiness.Lc_Business.countm_upload("TMP_SPECIALPP", tmpROWID)
        ' This count, taken after the HOSPCODE IS NULL delete, is the one logged to m_upload.
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'Runing Insert Data To m_upload
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("SPECIALPP", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))

        'ดึงข้อมูลจาก m_upload โดยอ้างอิง UploadID
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & SqlText(tmpROWID) & "'")

        'Call ListView ผลการตรวจสอบ
        DisplayData(Ds)
        'Refresh ListView 
        lsvResult.Refresh()

    End Sub

#End Region
#Region "Method Import Text File NCDSCREEN"

    ''' <summary>
    ''' Same steps and order as Import_DENTAL, here for TMP_NCDSCREEN with ncd and its own column
    ''' list.
    ''' </summary>
    Public Sub Import_NCDSCREEN()

        'Check DB Status
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        'สถานะ Load Text File NCDSCREEN
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม NCDSCREEN"
        'Refresh StatusStrip
        StatusStrip1.Refresh()

        Try
            'Module Upload NCDSCREEN        
            ClsBusinessEntity.Lc_BusinessEntity.load_table(ncd, "TMP_NCDSCREEN",
                                                                           "(HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                           " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_NCDSCREEN", tmpROWID)

        'Get Amount Records Import m_upload Where TRIM(PID) = ''
        Dim Ds As System.Data.DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_NCDSCREEN", tmpROWID)
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'if Amount Records Where TRIM(HCODE) = ''
        'then Runing Load Data from Text File Where D_UPDATE = 28
        If tmpAmount = 0 Then
            ' Second load, reached only when the first count for this FILE_ID was 0.
            Try
                'Module Upload NCDSCREEN     
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(ncd, "TMP_NCDSCREEN",
                                                                               "(HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                               " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_NCDSCREEN", tmpROWID)
        'Del Where trim(HCODE) = '' ลบบรรทัดทิ่่ผูกติดกัน
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_NCDSCREEN", " WHERE (HOSPCODE IS NULL)")
        'Get Amount Records Import m_upload Where TRIM(HCODE) = ''
        Ds = ClsBusiness.Lc_Business.countm_upload("TMP_NCDSCREEN", tmpROWID)
        ' This count, taken after the HOSPCODE IS NULL delete, is the one logged to m_upload.
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'Runing Insert Data To m_upload
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("NCDSCREEN", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))

        'ดึงข้อมูลจาก m_upload โดยอ้างอิง UploadID
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & SqlText(tmpROWID) & "'")

        'Call ListView ผลการตรวจสอบ
        DisplayData(Ds)
        'Refresh ListView 
        lsvResult.Refresh()

    End Sub

#End Region
#Region "Method Import Text File CHRONIC"

    ''' <summary>
    ''' Same steps and order as Import_DENTAL, here for TMP_CHRONIC with chr. Its column list has no
    ''' SEQ or DATE_SERV.
    ''' </summary>
    Public Sub Import_CHRONIC()

        'Check DB Status
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        'สถานะ Load Text File CHRONIC
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม CHRONIC"
        'Refresh StatusStrip
        StatusStrip1.Refresh()

        Try
            'Module Upload CHRONIC        
            ClsBusinessEntity.Lc_BusinessEntity.load_table(chr, "TMP_CHRONIC",
                                                                           "(HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                           " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHRONIC", tmpROWID)

        'Get Amount Records Import m_upload Where TRIM(PID) = ''
        Dim Ds As System.Data.DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_CHRONIC", tmpROWID)
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'if Amount Records Where TRIM(HCODE) = ''
        'then Runing Load Data from Text File Where D_UPDATE = 28
        If tmpAmount = 0 Then
            ' Second load, reached only when the first count for this FILE_ID was 0.
            Try
                'Module Upload CHRONIC        
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(chr, "TMP_CHRONIC",
                                                                               "(HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                               " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHRONIC", tmpROWID)
        'Del Where trim(HCODE) = '' ลบบรรทัดทิ่่ผูกติดกัน
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHRONIC", " WHERE (HOSPCODE IS NULL)")
        'Get Amount Records Import m_upload Where TRIM(HCODE) = ''
        Ds = ClsBusiness.Lc_Business.countm_upload("TMP_CHRONIC", tmpROWID)
        ' This count, taken after the HOSPCODE IS NULL delete, is the one logged to m_upload.
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'Runing Insert Data To m_upload
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("CHRONIC", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))

        'ดึงข้อมูลจาก m_upload โดยอ้างอิง UploadID
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & SqlText(tmpROWID) & "'")

        'Call ListView ผลการตรวจสอบ
        DisplayData(Ds)
        'Refresh ListView 
        lsvResult.Refresh()

    End Sub

#End Region
#Region "Method Import Text File CHRONICFU"

    ''' <summary>
    ''' Same steps and order as Import_DENTAL, here for TMP_CHRONICFU with chf and its own column
    ''' list.
    ''' </summary>
    Public Sub Import_CHRONICFU()

        'Check DB Status
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        'สถานะ Load Text File CHRONICFU
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม CHRONICFU"
        'Refresh StatusStrip
        StatusStrip1.Refresh()

        Try
            'Module Upload CHRONICFU        
            ClsBusinessEntity.Lc_BusinessEntity.load_table(chf, "TMP_CHRONICFU",
                                                                           "(HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                           " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHRONICFU", tmpROWID)

        'Get Amount Records Import m_upload Where TRIM(PID) = ''
        Dim Ds As System.Data.DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_CHRONICFU", tmpROWID)
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'if Amount Records Where TRIM(HCODE) = ''
        'then Runing Load Data from Text File Where D_UPDATE = 28
        If tmpAmount = 0 Then
            ' Second load, reached only when the first count for this FILE_ID was 0.
            Try
                'Module Upload CHRONICFU        
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(chf, "TMP_CHRONICFU",
                                                                               "(HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                               " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHRONICFU", tmpROWID)
        'Del Where trim(HCODE) = '' ลบบรรทัดทิ่่ผูกติดกัน
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHRONICFU", " WHERE (HOSPCODE IS NULL)")
        'Get Amount Records Import m_upload Where TRIM(HCODE) = ''
        Ds = ClsBusiness.Lc_Business.countm_upload("TMP_CHRONICFU", tmpROWID)
        ' This count, taken after the HOSPCODE IS NULL delete, is the one logged to m_upload.
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'Runing Insert Data To m_upload
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("CHRONICFU", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))

        'ดึงข้อมูลจาก m_upload โดยอ้างอิง UploadID
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & SqlText(tmpROWID) & "'")

        'Call ListView ผลการตรวจสอบ
        DisplayData(Ds)
        'Refresh ListView 
        lsvResult.Refresh()

    End Sub

#End Region
#Region "Method Import Text File DISABILITY"

    ''' <summary>
    ''' Same steps and order as Import_DENTAL, here for TMP_DISABILITY with dis. In its column list
    ''' DISABID comes before PID.
    ''' </summary>
    Public Sub Import_DISABILITY()

        'Check DB Status
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        'สถานะ Load Text File DISABILITY
        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DISABILITY"
        'Refresh StatusStrip
        StatusStrip1.Refresh()

        Try
            'Module Upload DISABILITY        
            ClsBusinessEntity.Lc_BusinessEntity.load_table(dis, "TMP_DISABILITY",
                                                                           "(HOSPCODE,DISABID,PID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                           " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DISABILITY", tmpROWID)

        'Get Amount Records Import m_upload Where TRIM(PID) = ''
        Dim Ds As System.Data.DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DISABILITY", tmpROWID)
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'if Amount Records Where TRIM(HCODE) = ''
        'then Runing Load Data from Text File Where D_UPDATE = 28
        If tmpAmount = 0 Then
            ' Second load, reached only when the first count for this FILE_ID was 0.
            Try
                'Module Upload DISABILITY        
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(dis, "TMP_DISABILITY",
                                                                               "(HOSPCODE,DISABID,PID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE) SET USER_REC = '" & SqlText(vUSERID) & "' , " & _
                                                                               " STATUS_AF = '2', FILE_ID = '" & SqlText(tmpROWID) & "' ")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If

        'Update Empty Strings to Null Value
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DISABILITY", tmpROWID)
        'Del Where trim(HCODE) = '' ลบบรรทัดทิ่่ผูกติดกัน
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DISABILITY", " WHERE (HOSPCODE IS NULL)")
        'Get Amount Records Import m_upload Where TRIM(HCODE) = ''
        Ds = ClsBusiness.Lc_Business.countm_upload("TMP_DISABILITY", tmpROWID)
        ' This count, taken after the HOSPCODE IS NULL delete, is the one logged to m_upload.
        tmpAmount = CInt(Ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        'Runing Insert Data To m_upload
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DISABILITY", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))

        'ดึงข้อมูลจาก m_upload โดยอ้างอิง UploadID
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & SqlText(tmpROWID) & "'")

        'Call ListView ผลการตรวจสอบ
        DisplayData(Ds)
        'Refresh ListView 
        lsvResult.Refresh()

    End Sub

#End Region

End Class
