' Copies lab follow-up results and lab price entries from a second database, read through
' ClsBusiness2, into the local tables m_labfu and l_labprice, written through ClsBusinessEntity,
' and then remaps local lab test codes. LABFU2 builds its source query from fragments stored in
' l_script_43_p1 and limits it to a D_UPDATE window taken from the newest local record or from the
' two date pickers. It replaces a local row only when the source copy is newer. LABPRICE and
' LABPRICE_XP add price rows for lab codes not yet present, each reading a different source
' schema. UpdateLABFU then rewrites m_labfu codes from the l_labprice mappings; price rows
' inserted here carry an empty LABFU_CODE, so it skips them until that column is filled.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Object
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic

Imports System.IO.Ports
Imports System.Management
Imports System.Security.Cryptography
Imports System.Security.Permissions
Imports System.Runtime.InteropServices

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Text.Encoding
Imports ADODB
Imports System.Xml.XPath
Imports System.Net.IPAddress
Imports Microsoft.Reporting.WinForms

Imports WebCam_Capture

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.Remoting
Imports DPUruNet
Imports BarcodeLib.Barcode
Imports MySql.Data.MySqlClient
Imports ThaiNationalIDCard
Imports System.Web.UI
Imports System.Web
Imports System.Web.UI.HtmlControls
Imports System.Net.Mail
Imports ICSharpCode
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip

Imports System.Globalization.DateTimeFormatInfo

Imports System.IO.DirectoryInfo
Imports System.IO.Directory
Imports System.Security.AccessControl.DirectorySecurity
Imports System.Globalization.CultureInfo

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imports source lab follow-up rows into m_labfu, keyed by SEQ plus LABTEST, and reports
    ''' progress on Label8 and ProgressBar1.
    ''' </summary>
    Private Sub LABFU2()

        Cursor.Current = Cursors.WaitCursor
        Dim rsLABFU_Add, ds0, rs10 As DataSet
        Dim SQLgetLABFU, SQL1, SQL2, SQL3, D_UPDATE_PK As String
        Dim LABFU_DB As Integer = 0
        Dim sql As String
        Dim D_UPDATE_START As String = ""
        ' The upper bound defaults to the shared tmpUpdateTime value and is replaced only when
        ' chkDate is checked.
        Dim D_UPDATE_END As String = tmpUpdateTime
        Dim i As Integer
        Dim id, artid, D_UPDATE_LAB

        ' The lower bound comes from the newest local row with FILE_ID '0', ignoring LABTEST 01 to
        ' 04. Its first eight characters (yyyyMMdd) are kept and the time is set to 000000, so the
        ' whole last imported day is read again.
        rs10 = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_labfu ", " WHERE IFNULL(FILE_ID,'') = '0' AND LABTEST NOT IN('01','02','03','04') ORDER BY D_UPDATE DESC LIMIT 1 ")
        If rs10.Tables(0).Rows.Count > 0 Then
            D_UPDATE_START = rs10.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' With no earlier local rows, the lower bound is fourteen zeros.
            D_UPDATE_START = "00000000000000"
        End If

        SQLgetLABFU = ""
        SQL1 = ""
        SQL2 = ""
        SQL3 = ""
        D_UPDATE_PK = ""

        ' The columns shift by one against the variable names: column SQL1 is the select list,
        ' SQl2 the FROM part, SQl3 the WHERE part, SQl4 a clause appended after the date filter,
        ' and D_UPDATE the expression the window is compared against.
        ds0 = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'LABFU2' ")
        If ds0.Tables(0).Rows.Count > 0 Then
            SQLgetLABFU = ds0.Tables(0).Rows(0).Item("SQL1")
            SQL1 = ds0.Tables(0).Rows(0).Item("SQl2")
            SQL2 = ds0.Tables(0).Rows(0).Item("SQl3")
            SQL3 = ds0.Tables(0).Rows(0).Item("SQl4")
            D_UPDATE_PK = ds0.Tables(0).Rows(0).Item("D_UPDATE")
        End If

        ' Each picker's year is reduced by 543 and its MMdd kept; for example, year 2600 becomes
        ' 2057. The start gets the time 000000 and the end gets 999999, so the exclusive upper
        ' bound still covers the whole end day.
        If chkDate.Checked = True Then '//กำหนดวันเอง
            D_UPDATE_START = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            D_UPDATE_END = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        sql = ""
        'Get LABFU  

        sql = " SELECT " & SQLgetLABFU & _
              " FROM " & SQL1 & _
              " WHERE " & SQL2 & _
        "  AND ((" & D_UPDATE_PK & ") >= '" & D_UPDATE_START & "' AND (" & D_UPDATE_PK & ") < '" & D_UPDATE_END & "') " & SQL3 & "  "

        rsLABFU_Add = ClsBusiness2.Lc_Business2.SELECT_SQL(sql)

        If rsLABFU_Add.Tables(0).Rows.Count > 0 Then
            ''Lab_OPD
            For i = 0 To rsLABFU_Add.Tables(0).Rows.Count - 1
                id = rsLABFU_Add.Tables(0).Rows(i).Item("SEQ")
                artid = rsLABFU_Add.Tables(0).Rows(i).Item("LABTEST")
                D_UPDATE_LAB = rsLABFU_Add.Tables(0).Rows(i).Item("D_UPDATE")

                ' Values are passed through SqlText before being embedded in the literal, the same
                ' treatment every inserted value gets below.
                Dim rs5 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_labfu", " WHERE SEQ = '" & SqlText(id) & "' AND LABTEST = '" & SqlText(artid) & "' ")
                If rs5.Tables(0).Rows.Count > 0 Then
                    ' The row is replaced only when the local D_UPDATE is older. An equal or newer
                    ' local copy is left as it is.
                    If rs5.Tables(0).Rows(0).Item("D_UPDATE") < D_UPDATE_LAB Then
                        ' The existing row is deleted and inserted again in full rather than
                        ' updated column by column.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("m_labfu", " WHERE SEQ = '" & SqlText(id) & "' AND LABTEST = '" & SqlText(artid) & "' ")

                        ' The new row gets HOSPCODE vHcode, USER_REC vUSERID, STATUS_AF '2', zero
                        ' COST and PAYPRICE, and FILE_ID '0'. That FILE_ID matches the filter at
                        ' the top, so the next run's window starts from these rows.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,USER_REC,STATUS_AF,PRICE,COST,PAYPRICE,FILE_ID)", _
                                                                          "'" & vHcode & "','" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("SEQ")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LABTEST")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LABRESULT")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LAB_CODE")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                                          "'" & vUSERID & "','2'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("PRICE")) & "','0.00','0.00','0' " & "")
                    End If
                Else
                    ' A source row with no local match is inserted with the same values as a
                    ' replacement.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_labfu (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,LAB_CODE,D_UPDATE,USER_REC,STATUS_AF,PRICE,COST,PAYPRICE,FILE_ID)", _
                                                                          "'" & vHcode & "','" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("PID")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("SEQ")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("DATE_SERV")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LABTEST")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LABRESULT")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LAB_CODE")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("D_UPDATE")) & "'," & _
                                                                          "'" & vUSERID & "','2'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("PRICE")) & "','0.00','0.00','0' " & "")
                End If

                ' Every source row is counted, including ones skipped because the local copy was
                ' not older.
                LABFU_DB += 1

                Label8.Text = "นำเข้าได้ " & LABFU_DB & " รายการ"
                Label8.Refresh()
                ' Percentage of rows processed. For example, i = 49 of 200 rows gives 50 * 100 /
                ' 200 = 25.
                ProgressBar1.Value = (((i + 1) * 100) / rsLABFU_Add.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next

        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds a l_labprice row for each distinct lab code in clabchcyhembmsse that also appears in
    ''' visitlabchcyhembmsse. Codes already present are left unchanged.
    ''' </summary>
    Private Sub LABPRICE()

        Cursor.Current = Cursors.WaitCursor
        Dim rsLABFU_Add, rsupdt As DataSet
        Dim LABCODE
        Dim D_UPDATE_PK, sql As String
        Dim i As Integer

        sql = ""
        'Get LABFU  
        sql = " SELECT A.labcode AS LABCODE,labname,unit,labmappingexpo43,IFNULL(FORMAT(labprice,2),'0.00') AS PRICE,IFNULL(FORMAT(labprice*0.7,2),'0.00') AS COST FROM clabchcyhembmsse A JOIN visitlabchcyhembmsse B ON(A.labcode = B.labcode) GROUP BY A.labcode  "

        rsLABFU_Add = ClsBusiness2.Lc_Business2.SELECT_SQL(sql)

        If rsLABFU_Add.Tables(0).Rows.Count > 0 Then
            ''Lab_OPD
            For i = 0 To rsLABFU_Add.Tables(0).Rows.Count - 1
                LABCODE = rsLABFU_Add.Tables(0).Rows(i).Item("LABCODE")

                ' Existence is checked on LAB_CODE alone, so prices of existing codes are never
                ' refreshed.
                rsupdt = ClsBusiness.Lc_Business.SELECT_SQL(" SELECT LAB_CODE FROM l_labprice WHERE LAB_CODE = '" & SqlText(LABCODE) & "'   ")

                ' Takes the server time from MySQL_Sysdate, lowers its four-digit year by 543 and
                ' appends the next ten characters, giving a fourteen-character stamp. It is
                ' recomputed for each row, with two server calls per row.
                D_UPDATE_PK = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                If rsupdt.Tables(0).Rows.Count = 0 Then
                    ' New price rows get CHARGEITEM '07', CHARGELIST '000000', an empty
                    ' LABFU_CODE, RESULT_TYPE '0' and STATUS '1'. The empty LABFU_CODE keeps them
                    ' out of UpdateLABFU until it is filled.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" l_labprice (CHARGEITEM,CHARGELIST,LAB_CODE,LABFU_CODE,LAB_DESC,UNIT,RESULT_TYPE,LABPRICE,LABCOST,D_UPDATE,USER_REC,STATUS)", _
                                                                          "'07','000000','" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LABCODE")) & "'," & _
                                                                          "''," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("labname")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("unit")) & "'," & _
                                                                          "'0'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("PRICE")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("COST")) & "'," & _
                                                                          "'" & D_UPDATE_PK & "'," & _
                                                                          "'" & vUSERID & "','1'" & "")
                End If

            Next

        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same seeding as LABPRICE, but it reads the lab_head, lab_order, lab_items and nondrugitems
    ''' schema. It matches on OLD_CODE and stores the source code in both LAB_CODE and OLD_CODE.
    ''' </summary>
    Private Sub LABPRICE_XP()

        Cursor.Current = Cursors.WaitCursor
        Dim rsLABFU_Add, rsupdt As DataSet
        Dim LABCODE
        Dim D_UPDATE_PK, sql As String
        Dim i As Integer

        sql = ""
        'Get LABFU  
        sql = " SELECT  lo.lab_items_code AS LABCODE, lo.lab_items_name_ref AS LABNAME, li.lab_items_unit AS UNIT, li.lab_items_normal_value AS NORMAL," & _
"IFNULL(FORMAT(b.price,2),'0.00') AS PRICE,IFNULL(FORMAT(b.price*0.7,2),'0.00') AS COST FROM lab_head lh " & _
" LEFT OUTER JOIN lab_order lo ON lo.lab_order_number = lh.lab_order_number " & _
" LEFT OUTER JOIN lab_items li ON li.lab_items_code = lo.lab_items_code" & _
" LEFT OUTER JOIN lab_items_sub_group lsg ON lsg.lab_items_sub_group_code = lo.lab_items_sub_group_code" & _
" LEFT JOIN nondrugitems b ON(li.icode = b.icode) " & _
" GROUP BY lo.lab_items_code  "

        rsLABFU_Add = ClsBusiness2.Lc_Business2.SELECT_SQL(sql)

        If rsLABFU_Add.Tables(0).Rows.Count > 0 Then
            ''Lab_OPD
            For i = 0 To rsLABFU_Add.Tables(0).Rows.Count - 1
                LABCODE = rsLABFU_Add.Tables(0).Rows(i).Item("LABCODE")

                ' Existence is checked on OLD_CODE, the column this routine fills with the source
                ' code, rather than on LAB_CODE.
                rsupdt = ClsBusiness.Lc_Business.SELECT_SQL(" SELECT LAB_CODE FROM l_labprice WHERE OLD_CODE = '" & SqlText(LABCODE) & "'   ")

                D_UPDATE_PK = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                If rsupdt.Tables(0).Rows.Count = 0 Then
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" l_labprice (CHARGEITEM,CHARGELIST,LAB_CODE,OLD_CODE,LABFU_CODE,LAB_DESC,UNIT,RESULT_TYPE,LABPRICE,LABCOST,D_UPDATE,USER_REC,STATUS)", _
                                                                          "'07','000000','" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LABCODE")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("LABCODE")) & "'," & _
                                                                          "''," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("labname")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("unit")) & "'," & _
                                                                          "'0'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("PRICE")) & "'," & _
                                                                          "'" & SqlText(rsLABFU_Add.Tables(0).Rows(i).Item("COST")) & "'," & _
                                                                          "'" & D_UPDATE_PK & "'," & _
                                                                          "'" & vUSERID & "','1'" & "")
                End If

            Next

        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rewrites m_labfu test codes from l_labprice mappings, then reformats results of the mapped
    ''' tests.
    ''' </summary>
    Private Sub UpdateLABFU()
        Dim rsupLABfu As DataSet = ClsBusiness.Lc_Business.SELECT_SQL(" SELECT LABFU_CODE,OLD_CODE,LAB_CODE FROM l_labprice WHERE IFNULL(LABFU_CODE,'') <> '' ")
        Dim rspULL0 As DataSet
        Dim OLD_CODE, newLAB As String
        Dim i, ii As Integer
        If rsupLABfu.Tables(0).Rows.Count > 0 Then
            For i = 0 To rsupLABfu.Tables(0).Rows.Count - 1
                OLD_CODE = rsupLABfu.Tables(0).Rows(i).Item("OLD_CODE")

                ' Every m_labfu row whose LABTEST equals this OLD_CODE gets the mapped LABFU_CODE
                ' and LAB_CODE. Rows run in the order returned, so a code written here can be
                ' matched again by a later mapping whose OLD_CODE equals it.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_labfu", "LABTEST = '" & SqlText(rsupLABfu.Tables(0).Rows(i).Item("LABFU_CODE")) & "',LAB_CODE = '" & SqlText(rsupLABfu.Tables(0).Rows(i).Item("LAB_CODE")) & "'", " LABTEST = '" & SqlText(OLD_CODE) & "'")
            Next
        End If

        ' Must follow the remapping loop because it matches m_labfu on the new LABFU_CODE values.
        ' Only tests with RESULT_TYPE '0' are selected, and that is the value both price imports
        ' insert.
        rspULL0 = ClsBusiness.Lc_Business.SELECT_SQL(" SELECT LABFU_CODE FROM l_labprice WHERE IFNULL(LABFU_CODE,'') <> '' AND RESULT_TYPE = '0' ")
        If rspULL0.Tables(0).Rows.Count > 0 Then
            For ii = 0 To rspULL0.Tables(0).Rows.Count - 1
                newLAB = rspULL0.Tables(0).Rows(ii).Item("LABFU_CODE")

                ' LABRESULT is rewritten with MySQL FORMAT to two decimals. Rows with STATUS_AF
                ' '1' are skipped, while rows imported by LABFU2 carry '2' and are included.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_labfu", "LABRESULT = FORMAT(LABRESULT,2) ", " LABTEST = '" & SqlText(newLAB) & "' AND STATUS_AF <> '1' ")
            Next
        End If

    End Sub

End Class
