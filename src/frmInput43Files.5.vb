' Stages one input file per method into its TMP_ table, then records and shows how many rows
' arrived for the current upload. Each Import_ method runs the same steps in order: open the
' connection, load the file with load_table, retry with load_table2 when no rows for tmpROWID
' landed, drop rows without HOSPCODE, count again, and write that total into m_upload. The methods
' share form-level state: tmpROWID ties the staged rows and the m_upload record to one upload,
' vUSERID stamps the user, tmpFilename is logged, and tmpAmount carries each count between steps.
' Each run ends by reading back that upload's m_upload rows and passing them to DisplayData.
Imports System.IO
Imports System.Math
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient


Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stages the file referenced by rxo into TMP_DRUG_OPD and logs its row count. The other
    ''' Import_ methods repeat these steps with their own field, table and column list, so a change
    ''' to the flow here usually belongs in all six.
    ''' </summary>
    Public Sub Import_DRUG_OPD()

        ' Called before any table work; keep it first if the steps below are reordered.
        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DRUG_OPD"
        ' Refresh repaints the status bar at once, while this method keeps the UI thread busy and
        ' no normal repaint can happen.
        StatusStrip1.Refresh()

        ' ---------------------------- DRUG_OPD -----------------------------

        Try
            ' The column list names the file's fields in order, and the SET part stamps each
            ' loaded row with the user, STATUS_AF '2' and FILE_ID = tmpROWID. That FILE_ID is how
            ' the later calls that take tmpROWID pick out this upload's rows from the rest of the
            ' table.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(rxo, "TMP_DRUG_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            ' A missing file is swallowed by the empty catch above, so the method carries on and
            ' logs whatever count results, normally zero. Any other failure is shown to the user
            ' and rethrown, which stops this import before m_upload is written.
            MessageBox.Show("(" & ex.Message & ")")

            Throw ex
        End Try

        ' Runs over this upload's rows before counting. It runs again after the fallback load so
        ' that rows from either load pass through it.
        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DRUG_OPD", tmpROWID)


        Dim constr As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DRUG_OPD", tmpROWID)
        ' countm_upload returns one row whose C_AMOUNT holds the count for tmpROWID. The value is
        ' stored with thousands separators, so 1234 rows become "1,234".
        tmpAmount = CInt(constr.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' A zero count means the first load added no rows for this upload, whether the file was
        ' missing or load_table produced nothing. In that case load_table2 is tried with the same
        ' table, columns and stamps.
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(rxo, "TMP_DRUG_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As IO.FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")

                Throw ex
            End Try
        End If


        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DRUG_OPD", tmpROWID)
        ' This delete has no FILE_ID condition, so it removes rows lacking HOSPCODE from the whole
        ' TMP_DRUG_OPD table, not only from this upload.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_OPD", " WHERE (HOSPCODE IS NULL)")

        Dim constr_1 As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DRUG_OPD", tmpROWID)
        ' Counting again after the delete keeps the dropped rows out of the logged total. For
        ' example, 500 loaded rows with 2 blank HOSPCODE rows log 498.
        tmpAmount = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")
        ' Records the file in m_upload under tmpROWID with the final count, tmpFilename and the
        ' current time. The "1" and "" arguments are the same for every file type in this class.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DRUG_OPD", tmpAmount, "1", "", tmpROWID, tmpFilename, DateTime.Now)


        ' Reads back every m_upload row with this upload id, so files logged earlier under the
        ' same id are returned alongside this one.
        Dim sel_table As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(sel_table)

        ' Repaints the result list immediately rather than waiting for the method to return.
        lsvResult.Refresh()

    End Sub


    ''' <summary>
    ''' Same staging steps as Import_DRUG_OPD, here for the file in rxi and TMP_DRUG_IPD. Its column
    ''' list uses AN, DATETIME_ADMIT and WARDSTAY where DRUG_OPD has SEQ, DATE_SERV and CLINIC, and
    ''' it adds TYPEDRUG, DATESTART and DATEFINISH.
    ''' </summary>
    Public Sub Import_DRUG_IPD()

        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม DRUG_IPD"
        StatusStrip1.Refresh()

        ' ---------------------------- DRUG_IPD -----------------------------

        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table(rxi, "TMP_DRUG_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,TYPEDRUG,DIDSTD,DNAME,DATESTART,DATEFINISH,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")

            Throw ex
        End Try

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DRUG_IPD", tmpROWID)


        Dim constr As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DRUG_IPD", tmpROWID)
        tmpAmount = CInt(constr.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' Fallback load_table2 runs only when no rows for tmpROWID were counted after the first
        ' load.
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(rxi, "TMP_DRUG_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,TYPEDRUG,DIDSTD,DNAME,DATESTART,DATEFINISH,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As IO.FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")

                Throw ex
            End Try
        End If


        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_DRUG_IPD", tmpROWID)
        ' As with DRUG_OPD, this delete spans the whole staging table, not just this upload.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_IPD", " WHERE (HOSPCODE IS NULL)")


        Dim constr_1 As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_DRUG_IPD", tmpROWID)
        tmpAmount = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("DRUG_IPD", tmpAmount, "1", "", tmpROWID, tmpFilename, DateTime.Now)


        Dim sel_table As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(sel_table)

        lsvResult.Refresh()

    End Sub


    ''' <summary>
    ''' Same staging steps for the file in app and TMP_APPOINTMENT. Its column list carries both AN
    ''' and SEQ.
    ''' </summary>
    Public Sub Import_APPOINTMENT()

        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม APPOINTMENT"
        StatusStrip1.Refresh()


        ' ---------------------------- APPOINTMENT -----------------------------

        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table(app, "TMP_APPOINTMENT", "(HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")

            Throw ex
        End Try

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_APPOINTMENT", tmpROWID)

        Dim constr As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_APPOINTMENT", tmpROWID)
        tmpAmount = CInt(constr.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' Fallback load only when the first load left zero rows for this upload.
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(app, "TMP_APPOINTMENT", "(HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As IO.FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")

                Throw ex
            End Try
        End If


        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_APPOINTMENT", tmpROWID)
        ' Rows without HOSPCODE are removed table-wide before the count that goes into m_upload.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_APPOINTMENT", " WHERE (HOSPCODE IS NULL)")


        Dim constr_1 As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_APPOINTMENT", tmpROWID)
        tmpAmount = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("APPOINTMENT", tmpAmount, "1", "", tmpROWID, tmpFilename, DateTime.Now)


        Dim sel_table As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(sel_table)

        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same staging steps for the file in cho and TMP_CHARGE_OPD. It also keeps the final row count
    ''' as a plain number in tmpChargOPD.
    ''' </summary>
    Public Sub Import_CHARGE_OPD()

        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม CHARGE_OPD"
        StatusStrip1.Refresh()


        ' ---------------------------- CHARGE_OPD -----------------------------

        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table(cho, "TMP_CHARGE_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")

            Throw ex
        End Try

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHARGE_OPD", tmpROWID)

        Dim constr As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_CHARGE_OPD", tmpROWID)
        tmpAmount = CInt(constr.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' The retry uses the identical column list and SET stamps, so rows from either load are
        ' counted the same way.
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(cho, "TMP_CHARGE_OPD", "(HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As IO.FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")

                Throw ex
            End Try
        End If


        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHARGE_OPD", tmpROWID)
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_OPD", " WHERE (HOSPCODE IS NULL)")


        Dim constr_1 As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_CHARGE_OPD", tmpROWID)

        tmpAmount = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")
        ' tmpChargOPD takes the raw CInt value, for example 1234 rather than "1,234". It is set
        ' after the delete, so it matches the total written to m_upload.
        tmpChargOPD = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT"))

        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("CHARGE_OPD", tmpAmount, "1", "", tmpROWID, tmpFilename, DateTime.Now)


        Dim sel_table As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(sel_table)

        lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Same staging steps for the file in chi and TMP_CHARGE_IPD. The final count is also kept in
    ''' tmpChargIPD.
    ''' </summary>
    Public Sub Import_CHARGE_IPD()

        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม CHARGE_IPD"
        StatusStrip1.Refresh()


        ' ---------------------------- CHARGE_IPD -----------------------------

        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table(chi, "TMP_CHARGE_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")

            Throw ex
        End Try

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHARGE_IPD", tmpROWID)

        Dim constr As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_CHARGE_IPD", tmpROWID)
        tmpAmount = CInt(constr.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' Fallback load only when the first attempt left no rows for tmpROWID.
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(chi, "TMP_CHARGE_IPD", "(HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As IO.FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")

                Throw ex
            End Try
        End If


        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_CHARGE_IPD", tmpROWID)
        ' The delete is not limited to this FILE_ID, so blank-HOSPCODE rows from any upload in
        ' TMP_CHARGE_IPD go too.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_IPD", " WHERE (HOSPCODE IS NULL)")


        Dim constr_1 As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_CHARGE_IPD", tmpROWID)
        tmpAmount = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")
        ' Holds the same post-delete count that is logged to m_upload, as a number rather than
        ' formatted text.
        tmpChargIPD = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT"))

        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("CHARGE_IPD", tmpAmount, "1", "", tmpROWID, tmpFilename, DateTime.Now)


        Dim sel_table As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(sel_table)

        lsvResult.Refresh()

    End Sub


    ''' <summary>
    ''' Same staging steps for the file in lab and TMP_LABFU, which has the shortest column list
    ''' here at seven file fields.
    ''' </summary>
    Public Sub Import_LABFU()

        ClsDataAccess.Lc_DataAcc.getDB_Conn()

        sbr1.Text = "ตรวจสอบจำนวนข้อมูลในแฟ้ม LABFU"
        StatusStrip1.Refresh()


        ' ---------------------------- LABFU -----------------------------

        Try
            ClsBusinessEntity.Lc_BusinessEntity.load_table(lab, "TMP_LABFU", "(HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
        Catch ex As IO.FileNotFoundException
        Catch ex As Exception
            MessageBox.Show("(" & ex.Message & ")")

            Throw ex
        End Try

        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_LABFU", tmpROWID)

        Dim constr As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_LABFU", tmpROWID)
        tmpAmount = CInt(constr.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")

        ' Fallback load only when no rows for this upload were counted.
        If tmpAmount = 0 Then
            Try
                ClsBusinessEntity.Lc_BusinessEntity.load_table2(lab, "TMP_LABFU", "(HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE) SET USER_REC = '" & vUSERID & "' ,  STATUS_AF = '2', FILE_ID = '" & tmpROWID & "'")
            Catch ex As IO.FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")

                Throw ex
            End Try
        End If


        ClsBusinessEntity.Lc_BusinessEntity.update_table_null("TMP_LABFU", tmpROWID)
        ' Blank-HOSPCODE rows are dropped table-wide before the count that goes into m_upload.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_LABFU", " WHERE (HOSPCODE IS NULL)")


        Dim constr_1 As DataSet = ClsBusiness.Lc_Business.countm_upload("TMP_LABFU", tmpROWID)
        tmpAmount = CInt(constr_1.Tables(0).Rows(0)("C_AMOUNT")).ToString("#,##0")
        ' Logged under the LABFU name with the final count, tying this file to tmpROWID in
        ' m_upload.
        ClsBusinessEntity.Lc_BusinessEntity.InstTables_m_upload("LABFU", tmpAmount, "1", "", tmpROWID, tmpFilename, DateTime.Now)


        Dim sel_table As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(sel_table)

        lsvResult.Refresh()

    End Sub

End Class
