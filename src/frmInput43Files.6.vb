' Loads seven input files into the staging tables TMP_EPI, TMP_FP, TMP_FUNCTIONAL, TMP_PRENATAL,
' TMP_ANC, TMP_LABOR and TMP_NEWBORN, with one method per table and all seven following the same
' sequence. Each method loads its file and stamps every row with the user, STATUS_AF '2' and the
' upload id tmpROWID. It then normalizes numeric fields and retries with a second loader if the
' first left no rows for that id. Rows without HOSPCODE are then deleted, the remaining count is
' written to m_upload, and that m_upload row is read back and shown through DisplayData. The form
' fields tmpROWID, vUSERID, tmpFilename and tmpAmount are shared by all methods, and tmpAmount is
' overwritten by each one.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

#Region "Variable"
#End Region

#Region "EPI "

    ''' <summary>
    ''' Stages the EPI file in TMP_EPI. The order matters: load, normalize, count, optional second
    ''' load, normalize again, delete rows without HOSPCODE, recount, record in m_upload, then
    ''' display. Moving the recount before the delete would record rows that are no longer in the
    ''' table.
    ''' </summary>
    Sub Import_EPI()
        ' The connection helper runs before any status or table work, so every later call in this
        ' method can reach the database.
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม EPI"
        ' Refresh repaints the status strip at once, so the new text shows before the load keeps
        ' the form busy.
        StatusStrip1.Refresh()

        Try
            ' The column list and the SET text are joined into one clause. vUSERID and tmpROWID
            ' are placed into it as quoted literals, so every loaded row carries the current user
            ' and this upload's FILE_ID.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(epi, "TMP_EPI", _
           "(HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

        Catch ex1 As FileNotFoundException

        Catch ex As Exception
            ' A missing file is caught above and ignored, so the method goes on and counts zero
            ' rows. Any other failure is shown to the user and then rethrown, which stops the rest
            ' of the import.
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex

        End Try

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_EPI", tmpROWID)

        ' The count is taken per FILE_ID, so rows that other uploads left in TMP_EPI do not affect
        ' it.
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_EPI", tmpROWID)
        ' The integer count is formatted with a thousands separator, so 1234 rows gives "1,234"
        ' and 0 gives "0".
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ' This branch runs only when the first load left no rows for this FILE_ID. The second
        ' loader then gets the same file, table, column list and stamps.
        If tmpAmount = 0 Then

            Try
                ' Failures here are handled the same way as in the first load: a missing file is
                ' ignored, and anything else is shown and rethrown.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(epi, "TMP_EPI", _
               "(HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE) " & _
          "SET USER_REC = '" & vUSERID & "' , " & _
                " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

            Catch ex1 As FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex

            End Try
        End If

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_EPI", tmpROWID)

        'Delete Null HOSPCODE
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_EPI", " WHERE (HOSPCODE IS NULL)")

        ' The count is taken again after the delete. Its result, not the earlier one, is the
        ' figure written to m_upload.
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_EPI", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' The upload record links the file type "EPI", the final count, tmpROWID, the source file
        ' name and the current time.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("EPI", tmpAmount, "1", "", tmpROWID, _
                                                                   tmpFilename, Date.Now)

        ' The m_upload row is looked up by the same tmpROWID that was just inserted, so only this
        ' upload's summary is handed to DisplayData.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)

        ' The refresh makes the result list repaint immediately rather than after the method
        ' returns.
        lsvResult.Refresh()

    End Sub
#End Region

#Region "FP "

    ''' <summary>
    ''' Runs the same staging sequence for the FP file into TMP_FP, using the fpp argument and an
    ''' eight-column list.
    ''' </summary>
    Sub Import_FP()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม FP"
        StatusStrip1.Refresh()

        Try
            ' These eight columns match the EPI layout except that FPTYPE and FPPLACE stand where
            ' the vaccine columns were.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(fpp, "TMP_FP", _
           "(HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

        Catch ex1 As FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex

        End Try

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_FP", tmpROWID)

        ' This count decides whether the second loader runs, because the If below compares it with
        ' zero.
        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_FP", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        If tmpAmount = 0 Then

            Try
                ' The fallback load repeats the exact column list and stamps, so a row from either
                ' loader looks the same to the later steps.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(fpp, "TMP_FP", _
               "(HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE) " & _
          "SET USER_REC = '" & vUSERID & "' , " & _
                " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

            Catch ex1 As FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex

            End Try
        End If

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_FP", tmpROWID)

        'Delete Null HOSPCODE
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_FP", " WHERE (HOSPCODE IS NULL)")

        ' The HOSPCODE filter in the delete above is not limited to FILE_ID, so this final count
        ' reflects a table that may also have lost other uploads' null-HOSPCODE rows.
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_FP", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("FP", tmpAmount, "1", "", tmpROWID, _
                                                                   tmpFilename, Date.Now)

        ' The summary for this upload is read back from m_upload and shown, so each import adds
        ' its own line to the result list.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)

        lsvResult.Refresh()

    End Sub
#End Region

#Region "FUNCTIONAL "

    ''' <summary>
    ''' Runs the same staging sequence for the FUNCTIONAL file into TMP_FUNCTIONAL, using the fun
    ''' argument.
    ''' </summary>
    Sub Import_FUNCTIONAL()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม FUNCTIONAL"
        StatusStrip1.Refresh()

        Try
            ' FUNCTIONAL carries three result columns, FUNCTIONAL_TEST, TESTRESULT and DEPENDENT,
            ' between DATE_SERV and PROVIDER.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(fun, "TMP_FUNCTIONAL", _
           "(HOSPCODE,PID,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,DEPENDENT,PROVIDER,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

        Catch ex1 As FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex

        End Try

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_FUNCTIONAL", tmpROWID)

        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_FUNCTIONAL", tmpROWID)
        ' If this count is 0, the fallback loader below is tried once before the method moves on.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        If tmpAmount = 0 Then

            Try
                ' Any column change must be made in both this call and the first load. Otherwise
                ' rows from the fallback would be mapped differently.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(fun, "TMP_FUNCTIONAL", _
               "(HOSPCODE,PID,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,DEPENDENT,PROVIDER,D_UPDATE) " & _
          "SET USER_REC = '" & vUSERID & "' , " & _
                " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

            Catch ex1 As FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex

            End Try
        End If

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_FUNCTIONAL", tmpROWID)

        'Delete Null HOSPCODE
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_FUNCTIONAL", " WHERE (HOSPCODE IS NULL)")

        ds = ClsBusiness.Lc_Business.countm_upload("TMP_FUNCTIONAL", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' "FUNCTIONAL" is the type label stored with this upload in m_upload.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("FUNCTIONAL", tmpAmount, "1", "", tmpROWID, _
                                                                   tmpFilename, Date.Now)

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)

        lsvResult.Refresh()

    End Sub
#End Region

#Region "PRENATAL "
    ''' <summary>
    ''' Runs the same staging sequence for the PRENATAL file into TMP_PRENATAL, using the pnt
    ''' argument.
    ''' </summary>
    Sub Import_PRENATAL()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม PRENATAL"
        StatusStrip1.Refresh()

        Try
            ' PRENATAL has no SEQ, DATE_SERV or PROVIDER in its list. Its twelve columns are keyed
            ' by PID and GRAVIDA and carry the test-result fields.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(pnt, "TMP_PRENATAL", _
           "(HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

        Catch ex1 As FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex

        End Try

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PRENATAL", tmpROWID)

        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_PRENATAL", tmpROWID)
        ' The count is again limited to this tmpROWID, so only rows from this load decide whether
        ' the fallback runs.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        If tmpAmount = 0 Then

            Try
                ' The fallback repeats the twelve-column PRENATAL list unchanged.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(pnt, "TMP_PRENATAL", _
               "(HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE) " & _
          "SET USER_REC = '" & vUSERID & "' , " & _
                " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

            Catch ex1 As FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex

            End Try
        End If

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_PRENATAL", tmpROWID)

        'Delete Null HOSPCODE
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_PRENATAL", " WHERE (HOSPCODE IS NULL)")

        ds = ClsBusiness.Lc_Business.countm_upload("TMP_PRENATAL", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' The count written here is taken after null-HOSPCODE rows were removed.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("PRENATAL", tmpAmount, "1", "", tmpROWID, _
                                                                   tmpFilename, Date.Now)

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)

        lsvResult.Refresh()

    End Sub
#End Region

#Region "ANC "
    ''' <summary>
    ''' Runs the same staging sequence for the ANC file into TMP_ANC, using the anc argument.
    ''' </summary>
    Sub Import_ANC()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม ANC"
        StatusStrip1.Refresh()

        Try
            ' ANC combines the visit columns SEQ and DATE_SERV with the pregnancy columns GRAVIDA,
            ' ANCNO and GA, giving eleven columns in all.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(anc, "TMP_ANC", _
           "(HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex1 As FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex

        End Try

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ANC", tmpROWID)

        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_ANC", tmpROWID)
        ' A file that loads no rows yields 0 here, which leads into the fallback branch.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        If tmpAmount = 0 Then

            Try
                ' The fallback uses the same eleven-column ANC list and stamps as the first load.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(anc, "TMP_ANC", _
           "(HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex1 As FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex

            End Try
        End If

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ANC", tmpROWID)

        'Delete Null HOSPCODE
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ANC", " WHERE (HOSPCODE IS NULL)")

        ds = ClsBusiness.Lc_Business.countm_upload("TMP_ANC", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' "ANC" is the type label stored with this upload in m_upload.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("ANC", tmpAmount, "1", "", tmpROWID, _
                                                                   tmpFilename, Date.Now)

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)

        lsvResult.Refresh()

    End Sub
#End Region

#Region "LABOR "
    ''' <summary>
    ''' Runs the same staging sequence for the LABOR file into TMP_LABOR, using the lbr argument.
    ''' </summary>
    Sub Import_LABOR()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม LABOR"
        StatusStrip1.Refresh()

        Try
            ' LABOR has fourteen columns, covering the birth details and the live and still birth
            ' counts, with no SEQ or PROVIDER.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(lbr, "TMP_LABOR", _
           "(HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex1 As FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex

        End Try

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_LABOR", tmpROWID)

        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_LABOR", tmpROWID)
        ' Only a zero count triggers the fallback load below. A partial first load is kept as it
        ' is.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        If tmpAmount = 0 Then

            Try
                ' The fallback repeats the fourteen-column LABOR list so that both loaders fill
                ' the same fields.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(lbr, "TMP_LABOR", _
               "(HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE) " & _
          "SET USER_REC = '" & vUSERID & "' , " & _
                " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex1 As FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex

            End Try
        End If

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_LABOR", tmpROWID)

        'Delete Null HOSPCODE
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_LABOR", " WHERE (HOSPCODE IS NULL)")

        ds = ClsBusiness.Lc_Business.countm_upload("TMP_LABOR", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' "LABOR" is the type label stored with this upload in m_upload.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("LABOR", tmpAmount, "1", "", tmpROWID, _
                                                                   tmpFilename, Date.Now)

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)

        lsvResult.Refresh()

    End Sub
#End Region

#Region "NEWBORN "
    ''' <summary>
    ''' Runs the same staging sequence for the NEWBORN file into TMP_NEWBORN, using the nbr
    ''' argument.
    ''' </summary>
    Sub Import_NEWBORN()
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม NEWBORN"
        StatusStrip1.Refresh()

        Try
            ' NEWBORN has the longest list, with eighteen columns, and it adds MPID next to PID
            ' along with the birth and screening fields.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(nbr, "TMP_NEWBORN", _
           "(HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE) " & _
      "SET USER_REC = '" & vUSERID & "' , " & _
            " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

        Catch ex1 As FileNotFoundException

        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex

        End Try

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_NEWBORN", tmpROWID)

        Dim ds As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_NEWBORN", tmpROWID)
        ' As in the other imports, this count is per FILE_ID and decides whether the fallback
        ' runs.
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        If tmpAmount = 0 Then

            Try
                ' The fallback repeats all eighteen NEWBORN columns in the same order.
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(nbr, "TMP_NEWBORN", _
               "(HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE) " & _
          "SET USER_REC = '" & vUSERID & "' , " & _
                " STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

            Catch ex1 As FileNotFoundException

            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex

            End Try
        End If

        'Set NULL_Value Of Digit Field 
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_NEWBORN", tmpROWID)

        'Delete Null HOSPCODE
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_NEWBORN", " WHERE (HOSPCODE IS NULL)")

        ds = ClsBusiness.Lc_Business.countm_upload("TMP_NEWBORN", tmpROWID)
        tmpAmount = CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")
        ' "NEWBORN" is the type label stored with this upload in m_upload.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("NEWBORN", tmpAmount, "1", "", tmpROWID, _
                                                                   tmpFilename, Date.Now)

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        ' The m_upload row for this upload is shown in the result list, just as in the other six
        ' imports.
        DisplayData(ds)

        lsvResult.Refresh()

    End Sub
#End Region


End Class
