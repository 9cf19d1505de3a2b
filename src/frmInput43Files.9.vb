' Loads one kind of uploaded data file (community service, rehabilitation, village, community
' activity or admission) into its TMP_ staging table, tidies it, records the final row count in
' m_upload and shows that upload's summary in the result list. Each Import_ routine runs the same
' steps in the same order: connect, bulk load, normalise nulls, count, retry with the second
' loader when the count is zero, delete rows without HOSPCODE, recount, insert the m_upload
' record, then call DisplayData. The routines share form-level state. tmpROWID ties the staged
' rows, the count query and the m_upload record together, while vUSERID, tmpFilename and tmpAmount
' supply the other recorded values. DisplayData turns the m_upload rows into list lines plus a
' totals line and leaves the running sums in form fields.
Imports System.IO

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    '#############################################################################################
#Region "cms"
    ''' <summary>
    ''' Imports the cms file into TMP_COMMUNITY_SERVICE under upload id tmpROWID, then logs and
    ''' displays the result. It must run after tmpROWID, tmpFilename and vUSERID are set, because
    ''' every query below filters or stamps with them.
    ''' </summary>
    Public Sub Import_COMMUNITY_SERVICE()
        ' CMS
        Dim ds As DataSet
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม COMMUNITY_SERVICE"
        ' Forces the status strip to repaint now, so the new text is visible before the load
        ' blocks the form.
        Me.StatusStrip1.Refresh()

        ' A FileNotFoundException is swallowed with no message, so a missing file falls through to
        ' the count, which then finds zero rows and triggers the second loader. Any other
        ' exception is shown and rethrown, which aborts the rest of the import.
        Try

            ' The column list must follow the field order of the incoming file. The SET fragment
            ' stamps each loaded row with the current user, STATUS_AF '2' and this upload's
            ' FILE_ID, which the later count and null update filter on.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(cms, "TMP_COMMUNITY_SERVICE", "(HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ' Runs before the count so that the rows of this upload are in their null-normalised form
        ' when they are counted and later deleted.
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_COMMUNITY_SERVICE", tmpROWID)
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_COMMUNITY_SERVICE", tmpROWID)
        ' The count is formatted with thousands separators and converted back to Integer, so for
        ' example 1234 becomes "1,234" and is then read again as a number.
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))
        'ข้อมูลไม่ถูก
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(cms, "TMP_COMMUNITY_SERVICE", "(HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")

            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_COMMUNITY_SERVICE", tmpROWID)
        ' The delete condition is only HOSPCODE IS NULL, with no FILE_ID filter, so it applies to
        ' every row in the staging table and not just this upload.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_SERVICE", " WHERE (HOSPCODE IS NULL)")

        'ตรวจสอบจำนวนข้อมูลอีกครั้ง หลังจากลบ Null แล้ว
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_COMMUNITY_SERVICE", tmpROWID)
        ' Recounting after the delete means m_upload records only the rows that still have a
        ' HOSPCODE.
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))

        ' The amount is stored as text next to the fixed values "1" and "", the upload id, the
        ' file name and the current time rendered with CStr.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("COMMUNITY_SERVICE", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))

        ' Reads back only the m_upload row for this upload, so the list shows this file alone.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        Me.lsvResult.Refresh()

    End Sub
#End Region

    '#############################################################################################

#Region "reh"
    ''' <summary>
    ''' Same sequence as Import_COMMUNITY_SERVICE, here for the reh file into TMP_REHABILITATION.
    ''' </summary>
    Public Sub Import_REHABILITATION()
        ' REH
        Dim ds As DataSet
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม REHABILITATION"
        Me.StatusStrip1.Refresh()

        Try

            ' This column list also carries the admission number and the start and finish dates.
            ' Its order must match the reh file.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(reh, "TMP_REHABILITATION", "(HOSPCODE,PID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_REHABILITATION", tmpROWID)
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_REHABILITATION", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))
        'ข้อมูลไม่ถูก
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(reh, "TMP_REHABILITATION", "(HOSPCODE,PID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")

            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_REHABILITATION", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_REHABILITATION", " WHERE (HOSPCODE IS NULL)")

        'ตรวจสอบจำนวนข้อมูลอีกครั้ง หลังจากลบ Null แล้ว
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_REHABILITATION", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))

        ' Logged under the name REHABILITATION. The count is the one taken after rows without
        ' HOSPCODE were deleted.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("REHABILITATION", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))
        'ใส่เลขเสร็จ

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        Me.lsvResult.Refresh()
    End Sub
#End Region

    '#############################################################################################

#Region "vil"
    ''' <summary>
    ''' Same sequence for the vil file into TMP_VILLAGE.
    ''' </summary>
    Public Sub Import_VILLAGE()
        ' VIL
        Dim ds As DataSet
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม VILLAGE"
        Me.StatusStrip1.Refresh()

        Try

            ' Village rows carry VID and have no PID. They are still stamped with FILE_ID, so the
            ' count and the m_upload record work the same way.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(vil, "TMP_VILLAGE", "(HOSPCODE,VID,NTRADITIONAL,NMONK,NRELIGIONLEADER,NBROADCAST,NRADIO,NPCHC,NCLINIC,NDRUGSTORE,NCHILDCENTER,NPSCHOOL,NSSCHOOL,NTEMPLE,NRELIGIOUSPLACE,NMARKET,NSHOP,NFOODSHOP,NSTALL,NRAINTANK,NCHICKENFARM,NPIGFARM,WASTEWATER,GARBAGE,NFACTORY,LATITUDE,LONGITUDE,OUTDATE,NUMACTUALLY,RISKTYPE,NUMSTATELESS,NEXERCISECLUB,NOLDERLYCLUB,NDISABLECLUB,NNUMBERONECLUB,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_VILLAGE", tmpROWID)
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_VILLAGE", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))
        'ข้อมูลไม่ถูก
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(vil, "TMP_VILLAGE", "(HOSPCODE,VID,NTRADITIONAL,NMONK,NRELIGIONLEADER,NBROADCAST,NRADIO,NPCHC,NCLINIC,NDRUGSTORE,NCHILDCENTER,NPSCHOOL,NSSCHOOL,NTEMPLE,NRELIGIOUSPLACE,NMARKET,NSHOP,NFOODSHOP,NSTALL,NRAINTANK,NCHICKENFARM,NPIGFARM,WASTEWATER,GARBAGE,NFACTORY,LATITUDE,LONGITUDE,OUTDATE,NUMACTUALLY,RISKTYPE,NUMSTATELESS,NEXERCISECLUB,NOLDERLYCLUB,NDISABLECLUB,NNUMBERONECLUB,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_VILLAGE", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_VILLAGE", " WHERE (HOSPCODE IS NULL)")

        'ตรวจสอบจำนวนข้อมูลอีกครั้ง หลังจากลบ Null แล้ว
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_VILLAGE", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))

        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("VILLAGE", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))
        'ใส่เลขเสร็จ

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        Me.lsvResult.Refresh()
    End Sub
#End Region

    '#############################################################################################

#Region "cma"
    ''' <summary>
    ''' Same sequence for the cma file into TMP_COMMUNITY_ACTIVITY.
    ''' </summary>
    Public Sub Import_COMMUNITY_ACTIVITY()
        ' CMA
        Dim ds As DataSet
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม COMMUNITY_ACTIVITY"
        Me.StatusStrip1.Refresh()

        Try
            ' Like the village file, these rows are keyed by VID rather than PID.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(cma, "TMP_COMMUNITY_ACTIVITY", "(HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_COMMUNITY_ACTIVITY", tmpROWID)
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_COMMUNITY_ACTIVITY", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))
        'ข้อมูลไม่ถูก
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(cma, "TMP_COMMUNITY_ACTIVITY", "(HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "' ")
            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_COMMUNITY_ACTIVITY", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_COMMUNITY_ACTIVITY", " WHERE (HOSPCODE IS NULL)")

        'ตรวจสอบจำนวนข้อมูลอีกครั้ง หลังจากลบ Null แล้ว
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_COMMUNITY_ACTIVITY", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))

        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("COMMUNITY_ACTIVITY", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))
        'ใส่เลขเสร็จ

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        Me.lsvResult.Refresh()
    End Sub
#End Region

    '#############################################################################################

#Region "adm"
    ''' <summary>
    ''' Same sequence for the adm file into TMP_ADMISSION, which has the widest column list of the
    ''' five.
    ''' </summary>
    Public Sub Import_ADMISSION()
        ' ADM
        Dim ds As DataSet
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม ADMISSION"
        Me.StatusStrip1.Refresh()

        Try

            ClsBusinessEntity.Lc_BusinessEntity.load_table(adm, "TMP_ADMISSION", "(HOSPCODE,PID,SEQ,AN,DATETIME_ADMIT,WARDADMIT,INSTYPE,TYPEIN,REFERINHOSP,CAUSEIN,ADMITWEIGHT,ADMITHEIGHT,DATETIME_DISCH,WARDDISCH,DISCHSTATUS,DISCHTYPE,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

        Catch ex As FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")
            Throw ex
        End Try
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ADMISSION", tmpROWID)
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_ADMISSION", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))
        'ข้อมูลไม่ถูก
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(adm, "TMP_ADMISSION", "(HOSPCODE,PID,SEQ,AN,DATETIME_ADMIT,WARDADMIT,INSTYPE,TYPEIN,REFERINHOSP,CAUSEIN,ADMITWEIGHT,ADMITHEIGHT,DATETIME_DISCH,WARDDISCH,DISCHSTATUS,DISCHTYPE,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")

            Catch ex As FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try
        End If
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_ADMISSION", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_ADMISSION", " WHERE (HOSPCODE IS NULL)")

        'ตรวจสอบจำนวนข้อมูลอีกครั้ง หลังจากลบ Null แล้ว
        ds = ClsBusiness.Lc_Business.countm_upload("TMP_ADMISSION", tmpROWID)
        tmpAmount = CInt(CInt(ds.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0"))

        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("ADMISSION", CStr(tmpAmount), "1", "", tmpROWID, tmpFilename, CStr(Date.Now))
        'ใส่เลขเสร็จ

        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")
        DisplayData(ds)
        Me.lsvResult.Refresh()


    End Sub
#End Region

#Region "Display"

    ''' <summary>
    ''' Rebuilds lsvResult from the m_upload rows in ds. Each row becomes one line: id, file name,
    ''' amount, input count, input percentage, error count and success percentage. A totals line
    ''' follows, and sumCount, sumError and sumInput are set for later use.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim tmpListItem As ListViewItem
        Dim EDay As String() = Nothing

        ' The sums are reset on each call, so the totals cover only the rows in this ds and do not
        ' accumulate across imports.
        sumCount = 0
        sumError = 0
        sumInput = 0

        ' sumFile counts data rows only. The totals line added after the loop is not included.
        sumFile = ds.Tables(0).Rows.Count
        Dim C_AMOUNT As Integer
        Try
            Me.lsvResult.Items.Clear()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim tmpDataRow As DataRow = ds.Tables(0).Rows(i)

                ' AMOUNT is read without a DBNull check, so a null AMOUNT throws and ends up in
                ' the Error002 handler.
                C_AMOUNT = CInt(tmpDataRow("AMOUNT"))

                tmpListItem = Me.lsvResult.Items.Add(tmpDataRow("UPLOAD_ID"))
                tmpListItem.SubItems.Add(tmpDataRow("FILENAME"))
                tmpListItem.SubItems.Add(CInt(tmpDataRow("AMOUNT")).ToString("#,##0"))

                Dim ll_i As Integer
                ' A null INPUT shows as "0" and "0.00" and adds nothing to sumInput.
                If Not IsDBNull(tmpDataRow("INPUT")) Then
                    ll_i = CInt(tmpDataRow("INPUT"))

                    tmpListItem.SubItems.Add(CInt(tmpDataRow("INPUT")).ToString("#,##0"))
                    ' Input percentage is INPUT*100/AMOUNT. For example, INPUT 150 and AMOUNT 200
                    ' give "75.00". The / operator yields a Double, so AMOUNT 0 produces infinity
                    ' or NaN instead of an exception.
                    tmpListItem.SubItems.Add(CDbl((tmpDataRow("INPUT") * 100) / C_AMOUNT).ToString("##0.00"))
                Else
                    ll_i = 0

                    tmpListItem.SubItems.Add("0")
                    tmpListItem.SubItems.Add("0.00")
                End If

                Dim ll_e As Integer
                ' DBNull converts to an empty string, so both a null and an empty ERROR value show
                ' "-" in both error columns.
                If tmpDataRow("ERROR").ToString.Length = 0 Then
                    ll_e = 0

                    tmpListItem.SubItems.Add("-")
                    tmpListItem.SubItems.Add("-")
                Else
                    ll_e = CInt(tmpDataRow("ERROR"))

                    tmpListItem.SubItems.Add(ll_e.ToString("#,##0"))
                    If CInt(tmpDataRow("ERROR")) > 0 Then
                        ' Success percentage is 100 minus the error share. For example, ERROR 10
                        ' and AMOUNT 200 give 100 - 5 = "95.00".
                        tmpListItem.SubItems.Add((100 - ((ll_e * 100) / C_AMOUNT)).ToString("##0.00"))
                    ElseIf CInt(tmpDataRow("ERROR")) = 0 Then
                        C_AMOUNT = CInt(tmpDataRow("AMOUNT"))
                        tmpListItem.SubItems.Add("100.00")
                    Else
                        ' A negative ERROR value shows "-" here, but it is still added to sumError
                        ' below.
                        tmpListItem.SubItems.Add("-")
                    End If
                End If

                ' Even indexes (0, 2, 4, …) get the MintCream background, which shades every other
                ' line.
                If tmpListItem.Index Mod 2 = 0 Then
                    tmpListItem.BackColor = Color.MintCream

                End If

                ' These sums feed the totals line. They are updated only for rows that were fully
                ' added without an exception.
                sumCount += C_AMOUNT
                sumError += ll_e
                sumInput += ll_i


            Next
            ' The totals line has an empty id column and the label รวม in the file name column, so
            ' its values line up under the per-row columns.
            tmpListItem = Me.lsvResult.Items.Add("")
            tmpListItem.SubItems.Add("รวม")
            tmpListItem.SubItems.Add(sumCount.ToString("#,##0"))
            tmpListItem.SubItems.Add(sumInput.ToString("#,##0"))
            ' If sumCount is 0, this Double division gives NaN rather than throwing.
            tmpListItem.SubItems.Add(((sumInput / sumCount) * 100).ToString("##0.00"))
            ' When there are no errors, the totals show "0" and "0.00" rather than the "-" used
            ' for rows with empty ERROR values.
            If sumError > 0 Then
                tmpListItem.SubItems.Add(sumError.ToString("#,##0"))
                tmpListItem.SubItems.Add((100 - ((sumError * 100) / sumCount)).ToString("##0.00"))
            Else
                tmpListItem.SubItems.Add("0")
                tmpListItem.SubItems.Add("0.00")
            End If

        Catch ex As Exception
            ' On any error the routine returns early, so the list may be partly filled and sumALL
            ' keeps its previous value.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' sumALL is copied from sumCount only after the list has been built without error.
        sumALL = sumCount

    End Sub

#End Region

End Class
