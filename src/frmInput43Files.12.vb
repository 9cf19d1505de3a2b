' Merges staged import tables into their main tables for drug OPD, drug IPD, lab follow-up, OPD
' charge and IPD charge records, then records how many rows the current upload holds. Each method
' first drops staged rows whose HOSPCODE is not vHcode. It then compares staged and stored rows on
' the same key by D_UPDATE, using STATUS_AF '7' as a temporary mark, and copies the remaining
' staged rows into the main table before emptying the staging table. Lookup tables then fill or
' remap codes, Check_DATA runs with the file name, and the count is written to m_upload under
' tmpROWID and shown again through DisplayData. The staging tables must be loaded before these
' methods run, and because each ends by truncating its staging table, a second call finds nothing
' to merge.
Imports ICSharpCode.SharpZipLib.Zip
Imports MySql.Data.MySqlClient

Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges TMP_DRUG_OPD into m_drug_opd, matching rows on PID and SEQ. When chkDrug is ticked it
    ''' also adds drug codes not yet in the l_drugprice catalogue before the upload count is
    ''' refreshed.
    ''' </summary>
    Private Sub CheckDRUG_OPD()
        Dim m_DATE As String

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DRUG_OPD"
        ' Repaints the status strip at once so the new text is visible while the following
        ' database calls run.
        Me.StatusStrip1.Refresh()

        '' checking
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_OPD", " WHERE HOSPCODE <> '" & vHcode & "'")

        ' Marks staged rows whose PID and SEQ already exist in m_drug_opd with an equal or newer
        ' D_UPDATE. A NULL staged D_UPDATE is compared as '00000000000000', so it loses to any
        ' stored timestamp. On a tie, for example both 20230101000000, the staged row is marked
        ' and the stored row wins.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DRUG_OPD A JOIN m_drug_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", _
                                                         "A.STATUS_AF = '7'", _
                                                         " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ' Drops the staged rows just marked, so only staged rows that are new or newer than their
        ' stored match are left for the insert.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_OPD", " WHERE STATUS_AF = '7' ")

        ' Marks stored m_drug_opd rows whose D_UPDATE is strictly older than the staged row with
        ' the same PID and SEQ.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DRUG_OPD A JOIN m_drug_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", _
                                                        "B.STATUS_AF = '7'", _
                                                        " B.D_UPDATE < A.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_OPD", " WHERE STATUS_AF = '7' ")

        ''' insert
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_drug_opd", "TMP_DRUG_OPD", "")

        ' Empties the staging table after the copy. Anything still in it at this point is
        ' discarded.
        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_DRUG_OPD")

        '' UPDATE Unit
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_drug_opd A JOIN l_unit_map B ON(A.UNIT = B.UNIT_OLD)", "A.UNIT = B.UNIT_NEW")

        '''' insert l_drugprice
        If chkDrug.Checked Then
            ' Collects codes in m_drug_opd that are non-empty and not yet in l_drugprice. GROUP BY
            ' DIDSTD gives one row per code, with the other columns taken from one of that code's
            ' rows. A missing price or cost is read as 0.00.
            Dim dt_drugprice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", _
                                                                   "m_drug_opd", _
                                                                   " WHERE IFNULL(DIDSTD,'') <> '' AND DIDSTD NOT IN(SELECT DIDSTD FROM l_drugprice)  GROUP BY DIDSTD ")
            ' With no new codes the catalogue insert is skipped and m_DATE is never assigned.
            If dt_drugprice.Tables(0).Rows.Count > 0 Then
                Dim m_G, m_DNAME, m_DRUGPRICE, m_DRUGCOST, m_UNIT, m_UNIT_PACK As String

                ' Builds the D_UPDATE stamp from the database clock. The first four characters are
                ' read as a number and reduced by 543, and the next ten characters are appended,
                ' so a value starting "2566" gets the prefix "2023". The clock value must be at
                ' least 14 characters long or Substring throws.
                m_DATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                For j As Integer = 0 To dt_drugprice.Tables(0).Rows.Count - 1

                    ' Each value is escaped for use inside single-quoted SQL literals.
                    m_G = MySqlHelper.EscapeString(CStr(dt_drugprice.Tables(0).Rows(j).Item("DIDSTD")))
                    ' For the text columns, single quotes are first turned into spaces, so a name
                    ' containing an apostrophe is stored with a space in its place.
                    m_DNAME = MySqlHelper.EscapeString(dt_drugprice.Tables(0).Rows(j).Item("DNAME").ToString.Replace("'", " "))
                    m_UNIT = MySqlHelper.EscapeString(dt_drugprice.Tables(0).Rows(j).Item("UNIT").ToString.Replace("'", " "))
                    m_UNIT_PACK = MySqlHelper.EscapeString(dt_drugprice.Tables(0).Rows(j).Item("UNIT_PACKING").ToString.Replace("'", " "))
                    m_DRUGPRICE = MySqlHelper.EscapeString(CStr(dt_drugprice.Tables(0).Rows(j).Item("DRUGPRICE")))
                    m_DRUGCOST = MySqlHelper.EscapeString(CStr(dt_drugprice.Tables(0).Rows(j).Item("DRUGCOST")))

                    ' Runs one insert per new code. The fixed literals fill CHARGEITEM,
                    ' CHARGELIST, AMOUNT, AMOUNT_DEFAULT and STATUS, and USER_REC takes the
                    ' current vUSERID.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD, DNAME,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,USER_REC,D_UPDATE,STATUS)", _
                                                    "'04','000000','" & m_G & "', '" & m_DNAME & "','" & m_UNIT & "', '" & m_UNIT_PACK & "','" & m_DRUGPRICE & "','" & m_DRUGCOST & "','0','0','" & vUSERID & "','" & m_DATE & "','1'")

                Next
            End If
        End If

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd A JOIN l_drugprice B ON(A.DNAME = B.DNAME)", "A.DIDSTD = B.DIDSTD", " IFNULL(B.DIDSTD,'') = '' ")
        ' Fills a blank UNIT_PACKING in l_drugprice with the description of its UNIT from l_unit.
        ' Rows whose unit has no l_unit entry stay blank because the join leaves them out.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice A JOIN l_unit B ON(A.UNIT = B.UNIT_CODE)", "UNIT_PACKING = UNIT_DESC", "IFNULL(UNIT_PACKING,'') = ''")

        ' Check_DATA runs after the merge and before the count, and receives the upload file name.
        Call Check_DATA("DRUG_OPD")

        ' countm_upload is queried for the current upload tmpROWID and returns the total in column
        ' C_AMOUNT. The result must contain at least one row, or Rows(0) throws.
        Dim dt_Count As DataSet = ClsBusiness.Lc_Business.countm_upload("m_drug_opd", tmpROWID)
        ' tmpAmount is stored with group separators, so 12345 becomes "12,345"; that text is what
        ' goes into m_upload.INPUT.
        tmpAmount = CInt(dt_Count.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ' Only the m_upload row for this file name and upload ID is updated.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DRUG_OPD' AND UPLOAD_ID = '" & tmpROWID & "'")

        ' Reloads every m_upload row of the current upload, so the list view shows the counts of
        ' all files in it, not just this one.
        Dim dt_Data As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(dt_Data)
        Me.lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Follows the same flow as CheckDRUG_OPD, moving TMP_DRUG_IPD into m_drug_ipd, but rows match
    ''' on PID and AN instead of PID and SEQ.
    ''' </summary>
    Private Sub CheckDRUG_IPD()
        Dim m_DATE As String

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม DRUG_IPD"
        Me.StatusStrip1.Refresh()

        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_IPD", " WHERE HOSPCODE <> '" & vHcode & "'")

        ' A staged admission row with a NULL, equal or older D_UPDATE than the stored row with the
        ' same PID and AN is marked here and dropped on the next call.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DRUG_IPD A JOIN m_drug_ipd B ON(A.PID = B.PID AND A.AN = B.AN) ", _
                                                         "A.STATUS_AF = '7'", _
                                                         " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_IPD", " WHERE STATUS_AF = '7' ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_DRUG_IPD A JOIN m_drug_ipd B ON(A.PID = B.PID AND A.AN = B.AN)", _
                                                        "B.STATUS_AF = '7'", _
                                                        " B.D_UPDATE < A.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_DRUG_IPD", " WHERE STATUS_AF = '7' ")

        ''' insert
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_drug_ipd", "TMP_DRUG_IPD", "")
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_DRUG_IPD")

        ' Rewrites UNIT codes listed as UNIT_OLD in l_unit_map to their UNIT_NEW. Codes with no
        ' map entry are untouched because the join leaves them out.
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL("m_drug_ipd A JOIN l_unit_map B ON(A.UNIT = B.UNIT_OLD)", "A.UNIT = B.UNIT_NEW")

        '''' insert l_drugprice
        If chkDrug.Checked Then
            ' Runs the same new-code lookup against m_drug_ipd. A code already added from
            ' m_drug_opd is skipped by the NOT IN check.
            Dim dt_drugprice As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", _
                                                                   "m_drug_ipd", _
                                                                   " WHERE IFNULL(DIDSTD,'') <> '' AND DIDSTD NOT IN(SELECT DIDSTD FROM l_drugprice)  GROUP BY DIDSTD ")
            If dt_drugprice.Tables(0).Rows.Count > 0 Then
                Dim m_G, m_DNAME, m_DRUGPRICE, m_DRUGCOST, m_UNIT, m_UNIT_PACK As String

                ' Builds the same clock stamp as the OPD path: the first four characters are
                ' reduced by 543 and the next ten are appended.
                m_DATE = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

                For j As Integer = 0 To dt_drugprice.Tables(0).Rows.Count - 1

                    m_G = MySqlHelper.EscapeString(CStr(dt_drugprice.Tables(0).Rows(j).Item("DIDSTD")))
                    m_DNAME = MySqlHelper.EscapeString(dt_drugprice.Tables(0).Rows(j).Item("DNAME").ToString.Replace("'", " "))
                    m_UNIT = MySqlHelper.EscapeString(dt_drugprice.Tables(0).Rows(j).Item("UNIT").ToString.Replace("'", " "))
                    m_UNIT_PACK = MySqlHelper.EscapeString(dt_drugprice.Tables(0).Rows(j).Item("UNIT_PACKING").ToString.Replace("'", " "))
                    m_DRUGPRICE = MySqlHelper.EscapeString(CStr(dt_drugprice.Tables(0).Rows(j).Item("DRUGPRICE")))
                    m_DRUGCOST = MySqlHelper.EscapeString(CStr(dt_drugprice.Tables(0).Rows(j).Item("DRUGCOST")))

                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD, DNAME,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,USER_REC,D_UPDATE,STATUS)", _
                                                    "'04','000000','" & m_G & "', '" & m_DNAME & "','" & m_UNIT & "', '" & m_UNIT_PACK & "','" & m_DRUGPRICE & "','" & m_DRUGCOST & "','0','0','" & vUSERID & "','" & m_DATE & "','1'")

                Next
            End If
        End If

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd A JOIN l_drugprice B ON(A.DNAME = B.DNAME)", "A.DIDSTD = B.DIDSTD", " IFNULL(B.DIDSTD,'') = '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice A JOIN l_unit B ON(A.UNIT = B.UNIT_CODE)", "UNIT_PACKING = UNIT_DESC", "IFNULL(UNIT_PACKING,'') = ''")

        Call Check_DATA("DRUG_IPD")

        ' Counts m_drug_ipd rows for this upload. That count is the INPUT value stored under file
        ' name DRUG_IPD.
        Dim dt_Count As DataSet = ClsBusiness.Lc_Business.countm_upload("m_drug_ipd", tmpROWID)
        tmpAmount = CInt(dt_Count.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'DRUG_IPD' AND UPLOAD_ID = '" & tmpROWID & "'")

        Dim dt_Data As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(dt_Data)
        Me.lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Merges TMP_LABFU into m_labfu on PID and SEQ, then fills lab code, price, cost and charge
    ''' item from l_labprice where m_labfu lacks them.
    ''' </summary>
    Private Sub CheckLABFU()
        sbr1.Text = "นำเข้าข้อมูลแฟ้ม LABFU"
        Me.StatusStrip1.Refresh()

        ' Staged rows from any hospital other than vHcode are removed before any comparison.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_LABFU", " WHERE HOSPCODE <> '" & vHcode & "'")

        ' Applies the same newer-wins test: a staged row with a NULL, equal or older D_UPDATE than
        ' its stored match is marked and then deleted.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_LABFU A JOIN m_labfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", _
                                                         "A.STATUS_AF = '7'", _
                                                         " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_LABFU", " WHERE STATUS_AF = '7' ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_LABFU A JOIN m_labfu B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", _
                                                        "B.STATUS_AF = '7'", _
                                                        " B.D_UPDATE < A.D_UPDATE ")
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_LABFU", " WHERE STATUS_AF = '7' ")
        ''' insert
        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_labfu", "TMP_LABFU", "")

        Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_LABFU")

        'LAB_CODE
        '   CHARDGEITEM
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu A JOIN l_labprice B ON(A.LABTEST = B.LABFU_CODE)", " A.LAB_CODE = B.LAB_CODE , A.PRICE = B.LABPRICE,A.COST = B.LABCOST,PAYPRICE = '0.00' ", "IFNULL(A.LAB_CODE,'') = '' ")
        ' Fills a blank CHARGEITEM from the same l_labprice match on LABTEST. It runs separately
        ' from the update before it, which is keyed on a blank LAB_CODE, so a row that already has
        ' a lab code but no charge item still gets one.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labfu A JOIN l_labprice B ON(A.LABTEST = B.LABFU_CODE) ", "A.CHARGEITEM = B.CHARGEITEM", " IFNULL(A.CHARGEITEM,'') = '' ")

        Call Check_DATA("LABFU")

        ' Counts m_labfu rows for the current upload, and the formatted count is stored under file
        ' name LABFU.
        Dim dt_Count As DataSet = ClsBusiness.Lc_Business.countm_upload("m_labfu", tmpROWID)
        tmpAmount = CInt(dt_Count.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'LABFU' AND UPLOAD_ID = '" & tmpROWID & "'")

        Dim dt_Data As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(dt_Data)
        Me.lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Merges TMP_CHARGE_OPD into m_charge_opd on PID and SEQ. Below 50000 staged rows it runs one
    ''' pass; otherwise it runs one pass per CHARGEITEM with the progress bar. chkCHARGE chooses
    ''' between a straight copy and a summed copy.
    ''' </summary>
    Private Sub CheckCHARGE_OPD()
        Dim m_BD As String

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม CHARGE_OPD"
        Me.StatusStrip1.Refresh()

        ' tmpChargOPD is set elsewhere in the form. A value of 49999 takes the single pass and
        ' 50000 takes the per-item passes.
        If tmpChargOPD < 50000 Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_OPD", " WHERE HOSPCODE <> '" & vHcode & "'")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_OPD A JOIN m_charge_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ) ", _
                                                             "A.STATUS_AF = '7'", _
                                                             " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_OPD", " WHERE STATUS_AF = '7' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_OPD A JOIN m_charge_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", _
                                                            "B.STATUS_AF = '7'", _
                                                            " B.D_UPDATE < A.D_UPDATE ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_OPD", " WHERE STATUS_AF = '7' ")

            ' With chkCHARGE unticked, staged rows are copied as they are.
            If chkCHARGE.Checked = False Then
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_charge_opd", "TMP_CHARGE_OPD", "")
            Else
                ' With it ticked, rows collapse to one per HOSPCODE, PID, SEQ, DATE_SERV, CLINIC,
                ' CHARGEITEM, INSTYPE and FILE_ID, and CHARGELIST is set to '000000'. QUANTITY is
                ' summed; COST, PRICE and PAYPRICE are summed, formatted to two decimals and
                ' stripped of commas, so 1234.5 becomes "1,234.50" and then "1234.50". Columns
                ' outside the GROUP BY take a value from one of the grouped rows.
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp2("m_charge_opd", _
                                                                 "ROWID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,'000000',SUM(QUANTITY),INSTYPE,REPLACE(FORMAT(SUM(COST),2),',',''),REPLACE(FORMAT(SUM(PRICE),2),',',''),REPLACE(FORMAT(SUM(PAYPRICE),2),',',''),D_UPDATE,USER_REC,STATUS_AF,CODE_ID,FILE_ID FROM TMP_CHARGE_OPD", _
                                                                 " GROUP BY HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,INSTYPE,FILE_ID")
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_CHARGE_OPD")
        Else
            Dim dt_Bill As New DataSet
            m_BD = ""

            ' Lists each distinct CHARGEITEM in staging in sorted order, and each one becomes one
            ' pass of the loop.
            dt_Bill = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM AS m_BD ", "TMP_CHARGE_OPD", " GROUP BY CHARGEITEM  ORDER BY CHARGEITEM")
            If dt_Bill.Tables(0).Rows.Count > 0 Then
                ' The bar runs from 0 to 100 and holds a percentage of items done.
                Me.ToolStripProgressBar1.Value = 0
                Me.ToolStripProgressBar1.Maximum = 100

                For i As Integer = 0 To dt_Bill.Tables(0).Rows.Count - 1
                    ' The item code is escaped because it is placed inside quoted SQL conditions
                    ' below.
                    m_BD = MySqlHelper.EscapeString(dt_Bill.Tables(0).Rows(i).Item("m_BD").ToString)

                    ' Repeated on every pass, but staging is not reloaded inside the loop, so
                    ' after the first pass it finds nothing more to delete.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_OPD", " WHERE HOSPCODE <> '" & vHcode & "'")

                    ' Runs the same newer-wins test as the single pass, limited to this CHARGEITEM
                    ' on both sides, so staged and stored rows with the same PID and SEQ but
                    ' different items are never compared.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_OPD A JOIN m_charge_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", _
                                                                      "A.STATUS_AF = '7'", _
                                                                      " A.CHARGEITEM = '" & m_BD & "' AND B.CHARGEITEM = '" & m_BD & "' AND IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_OPD", " WHERE STATUS_AF = '7' ")

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_OPD A JOIN m_charge_opd B ON(A.PID = B.PID AND A.SEQ = B.SEQ)", _
                                                                      "B.STATUS_AF = '7'", _
                                                                      " A.CHARGEITEM = '" & m_BD & "' AND B.CHARGEITEM = '" & m_BD & "' AND B.D_UPDATE < A.D_UPDATE ")

                    ' In this path the marked stored rows are deleted from m_charge_opd, so the
                    ' newer staged rows take their place in the insert below.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_charge_opd", " WHERE STATUS_AF = '7' ")

                    If chkCHARGE.Checked = False Then
                        ' Copies only the rows of the current item.
                        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_charge_opd", "TMP_CHARGE_OPD", " WHERE CHARGEITEM = '" & m_BD & "'")
                    Else
                        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp2("m_charge_opd", _
                                                                     "ROWID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,'000000',SUM(QUANTITY),INSTYPE,REPLACE(FORMAT(SUM(COST),2),',',''),REPLACE(FORMAT(SUM(PRICE),2),',',''),REPLACE(FORMAT(SUM(PAYPRICE),2),',',''),D_UPDATE,USER_REC,STATUS_AF,CODE_ID,FILE_ID FROM TMP_CHARGE_OPD", _
                                                                     " WHERE CHARGEITEM = '" & m_BD & "' GROUP BY HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,INSTYPE,FILE_ID")
                    End If

                    ' Removes this item's rows from staging, so later passes join against a
                    ' smaller table.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_OPD", " WHERE CHARGEITEM = '" & m_BD & "' ")

                    ' Shows the share of items done: with 3 items the bar reads 33, 67 and then
                    ' 100, because CInt rounds 33.3 and 66.7 to the nearest whole number.
                    Me.ToolStripProgressBar1.Value = CInt(((i + 1) * 100) / dt_Bill.Tables(0).Rows.Count)
                    Me.StatusStrip1.Refresh()

                Next

            End If

            '''' CLEAR TEMP
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_CHARGE_OPD")
        End If

        ' Check_DATA runs only after both branches have finished and staging is empty.
        Call Check_DATA("CHARGE_OPD")

        Dim dt_Count As DataSet = ClsBusiness.Lc_Business.countm_upload("m_charge_opd", tmpROWID)
        tmpAmount = CInt(dt_Count.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'CHARGE_OPD' AND UPLOAD_ID = '" & tmpROWID & "'")

        Dim dt_Data As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(dt_Data)
        Me.lsvResult.Refresh()

    End Sub

    ''' <summary>
    ''' Follows the same flow as CheckCHARGE_OPD for IPD charges, matching rows on PID and AN and
    ''' using tmpChargIPD for the 50000 threshold.
    ''' </summary>
    Private Sub CheckCHARGE_IPD()
        Dim m_BD As String

        sbr1.Text = "นำเข้าข้อมูลแฟ้ม CHARGE_IPD"
        Me.StatusStrip1.Refresh()

        If tmpChargIPD < 50000 Then
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_IPD", " WHERE HOSPCODE <> '" & vHcode & "'")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_IPD A JOIN m_charge_ipd B ON(A.PID = B.PID AND A.AN = B.AN) ", _
                                                             "A.STATUS_AF = '7'", _
                                                             " IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_IPD", " WHERE STATUS_AF = '7' ")

            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_IPD A JOIN m_charge_ipd B ON(A.PID = B.PID AND A.AN = B.AN)", _
                                                            "B.STATUS_AF = '7'", _
                                                            " B.D_UPDATE < A.D_UPDATE ")
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_IPD", " WHERE STATUS_AF = '7' ")
            ''' insert
            If chkCHARGE.Checked = False Then
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_charge_ipd", "TMP_CHARGE_IPD", "")
            Else
                ' The summed copy groups by HOSPCODE, PID, AN, DATETIME_ADMIT, WARDSTAY,
                ' CHARGEITEM and FILE_ID. INSTYPE is not in this grouping, so rows differing only
                ' in INSTYPE are summed together and keep one INSTYPE value.
                ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp2("m_charge_ipd", _
                                                                     "ROWID,HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,'000000',SUM(QUANTITY),INSTYPE,REPLACE(FORMAT(SUM(COST),2),',',''),REPLACE(FORMAT(SUM(PRICE),2),',',''),REPLACE(FORMAT(SUM(PAYPRICE),2),',',''),D_UPDATE,STATUS_AF,USER_REC,CODE_ID,FILE_ID FROM TMP_CHARGE_IPD", _
                                                                     " GROUP BY HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,FILE_ID")
            End If

            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_CHARGE_IPD")
        Else
            Dim dt_Bill As New DataSet
            m_BD = ""

            dt_Bill = ClsBusiness.Lc_Business.SELECT_TABLE("CHARGEITEM AS m_BD ", "TMP_CHARGE_IPD", " GROUP BY CHARGEITEM  ORDER BY CHARGEITEM")
            If dt_Bill.Tables(0).Rows.Count > 0 Then
                Me.ToolStripProgressBar1.Value = 0
                Me.ToolStripProgressBar1.Maximum = 100

                For i As Integer = 0 To dt_Bill.Tables(0).Rows.Count - 1
                    m_BD = MySqlHelper.EscapeString(dt_Bill.Tables(0).Rows(i).Item("m_BD").ToString)
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_IPD", " WHERE HOSPCODE <> '" & vHcode & "'")

                    ' The per-item test compares only rows with this CHARGEITEM on both sides,
                    ' matched on PID and AN.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_IPD A JOIN m_charge_ipd B ON(A.PID = B.PID AND A.AN = B.AN)", _
                                                                      "A.STATUS_AF = '7'", _
                                                                      " A.CHARGEITEM = '" & m_BD & "' AND B.CHARGEITEM = '" & m_BD & "' AND IFNULL(A.D_UPDATE,'00000000000000') <= B.D_UPDATE ")

                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_IPD", " WHERE STATUS_AF = '7' ")

                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("TMP_CHARGE_IPD A JOIN m_charge_ipd B ON(A.PID = B.PID AND A.AN = B.AN)", _
                                                                      "B.STATUS_AF = '7'", _
                                                                      " A.CHARGEITEM = '" & m_BD & "' AND B.CHARGEITEM = '" & m_BD & "' AND B.D_UPDATE < A.D_UPDATE ")

                    ' Deletes the stored rows marked older in the previous step from m_charge_ipd
                    ' before this item is inserted.
                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_charge_ipd", " WHERE STATUS_AF = '7' ")
                    ''' insert
                    If chkCHARGE.Checked = False Then
                        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("m_charge_ipd", "TMP_CHARGE_IPD", " WHERE CHARGEITEM = '" & m_BD & "'")
                    Else
                        ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp2("m_charge_ipd", _
                                                                             "ROWID,HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,'000000',SUM(QUANTITY),INSTYPE,REPLACE(FORMAT(SUM(COST),2),',',''),REPLACE(FORMAT(SUM(PRICE),2),',',''),REPLACE(FORMAT(SUM(PAYPRICE),2),',',''),D_UPDATE,STATUS_AF,USER_REC,CODE_ID,FILE_ID FROM TMP_CHARGE_IPD", _
                                                                             " WHERE CHARGEITEM = '" & m_BD & "' GROUP BY HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,FILE_ID")
                    End If

                    ClsBusinessEntity.Lc_BusinessEntity.Delete_table("TMP_CHARGE_IPD", " WHERE CHARGEITEM = '" & m_BD & "' ")

                    ' Uses the same percentage step as the OPD loop, rounded by CInt.
                    Me.ToolStripProgressBar1.Value = CInt(((i + 1) * 100) / dt_Bill.Tables(0).Rows.Count)
                    Me.StatusStrip1.Refresh()

                Next

            End If

            '''' CLEAR TEMP
            Call ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("TMP_CHARGE_IPD")
        End If

        Call Check_DATA("CHARGE_IPD")

        ' Counts m_charge_ipd rows for this upload, and the formatted count is stored under file
        ' name CHARGE_IPD.
        Dim dt_Count As DataSet = ClsBusiness.Lc_Business.countm_upload("m_charge_ipd", tmpROWID)
        tmpAmount = CInt(dt_Count.Tables(0).Rows(0).Item("C_AMOUNT")).ToString("#,##0")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_upload", "INPUT = '" & tmpAmount & "'", "FILENAME = 'CHARGE_IPD' AND UPLOAD_ID = '" & tmpROWID & "'")

        Dim dt_Data As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_upload", "WHERE UPLOAD_ID = '" & tmpROWID & "'")

        Call DisplayData(dt_Data)
        Me.lsvResult.Refresh()

    End Sub

End Class
