' Imports provider, community activity and village records from a source database into the local
' m_provider, m_community_activity and m_village tables, with one method per record type. Each
' method takes a lower bound from the newest local row marked FILE_ID '0', which is the value
' every insert here writes, or from the date pickers when chkDate is ticked. It reads the SELECT
' pieces from l_script_43_p1 or l_script_43_p2, as ModVariable.vImport43 decides, and runs that
' query on the second connection. For each source row it looks the key up locally, inserts the row
' if absent or deletes and reinserts it if the source D_UPDATE is newer, and updates Label8 and
' ProgressBar1 as it goes. The methods share only form controls, tmpUpdateTime and module values,
' and none calls another.
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Runtime.InteropServices
Imports ICSharpCode.SharpZipLib.Zip

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

#Region "Variable"

#End Region


#Region "Import"

    ''' <summary>
    ''' Imports source provider rows into m_provider, matched on CID. It takes no arguments: the
    ''' range and SQL pieces come from the form, tmpUpdateTime and the script table, and rows are
    ''' written one at a time through ClsBusinessEntity.
    ''' </summary>
    Private Sub PROVIDER()

        Cursor.Current = Cursors.WaitCursor
        Dim objData, objScript, objUpdate As System.Data.DataSet
        Dim SqlStr1 As String
        Dim icount As Integer = 0
        Dim checkLast As String = ""
        ' The upper bound defaults to tmpUpdateTime and is replaced only when chkDate is ticked.
        Dim d_update As String = tmpUpdateTime

        ' Finds the newest D_UPDATE among rows with FILE_ID '0', the FILE_ID this method's inserts
        ' write, so each import sets where the next one starts.
        objUpdate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_provider", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Not objUpdate.Tables(0).Rows.Count = 0 Then
            ' Keeps the first eight characters and appends six zeros, moving back to the start of
            ' that day: 20230315142530 becomes 20230315000000. Rows from that day are read again,
            ' and the D_UPDATE comparison below skips those already held.
            checkLast = objUpdate.Tables(0).Rows(0)("D_UPDATE").ToString().Substring(0, 8) & "000000"
        Else
            ' With no imported rows yet, fourteen zeros put the lower bound below any stored
            ' timestamp, so the whole source range up to the upper bound is read.
            checkLast = "00000000000000"
        End If

        Dim pField = ""
        Dim pData_Table = ""
        Dim pWhere = ""
        Dim pWhere_sub = ""
        Dim pField_D_Update = ""

        ' vImport43 "1" picks l_script_43_p1 and any other value picks l_script_43_p2. The columns
        ' are used as the field list (SQL1), source table (SQl2), extra condition (SQl3), trailing
        ' clause (SQl4) and the expression compared against the bounds (D_UPDATE); IFNULL turns a
        ' missing SQl3 or SQl4 into an empty string.
        If ModVariable.vImport43 = "1" Then
            objScript = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'PROVIDER' ")
        Else
            objScript = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'PROVIDER' ")
        End If
        ' If no script row has FILENAME 'PROVIDER', all five pieces stay empty strings.
        If objScript.Tables(0).Rows.Count > 0 Then
            pField = objScript.Tables(0).Rows(0)("SQL1")
            pData_Table = objScript.Tables(0).Rows(0)("SQl2")
            pWhere = objScript.Tables(0).Rows(0)("SQl3")
            pWhere_sub = objScript.Tables(0).Rows(0)("SQl4")
            pField_D_Update = objScript.Tables(0).Rows(0)("D_UPDATE")
        End If

        ' A ticked chkDate overrides both bounds. The yyyyMMdd text of each picker has 543 taken
        ' off its year and keeps its month and day: 25660315 gives a lower bound of
        ' 20230315000000, and 25660331 gives an upper bound of 20230331999999, so the strict "<"
        ' below still admits the whole last day. The year digits follow the calendar of the
        ' current culture.
        If chkDate.Checked = True Then
            Dim uPDATETIME As Date = DateTimePicker1.Value
            checkLast = CInt(uPDATETIME.ToString("yyyyMMdd").Substring(0, 4)) - 543 & uPDATETIME.ToString("yyyyMMdd").Substring(4, 4) & "000000"

            Dim uPDATETIME2 As Date = DateTimePicker2.Value
            d_update = CInt(uPDATETIME2.ToString("yyyyMMdd").Substring(0, 4)) - 543 & uPDATETIME2.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' SQl3 is ANDed before the date range, and SQl4 is appended after it as raw text, so it
        ' must be something valid after a WHERE condition. The bounds go in as quoted strings.
        SqlStr1 = " SELECT " & pField & " FROM " & pData_Table & " WHERE " & pWhere & " AND ((" & pField_D_Update & ") >= '" & checkLast & "' AND (" & pField_D_Update & ") < '" & d_update & "')  " & pWhere_sub & "  "
        ' Runs on the source side through ClsBusiness2, while lookups use ClsBusiness and writes
        ' use ClsBusinessEntity. The result must contain CID, D_UPDATE and every column named in
        ' the inserts below, because rows are read by those names.
        objData = ClsBusiness2.Lc_Business2.SELECT_SQL(SqlStr1)

        If objData.Tables(0).Rows.Count > 0 Then

            Dim pCID, pD_UPDATE As Object

            Dim objSel As System.Data.DataSet

            For i As Integer = 0 To objData.Tables(0).Rows.Count - 1

                pCID = objData.Tables(0).Rows(i)("CID")
                pD_UPDATE = objData.Tables(0).Rows(i)("D_UPDATE")

                ' CID is the match key. Convert.ToString turns a DBNull into an empty string, and
                ' EscapeString escapes quote characters so the value stays inside its
                ' single-quoted literal.
                objSel = ClsBusiness.Lc_Business.SELECT_TABLE("CID,D_UPDATE", " m_provider ", " WHERE  CID = '" & MySqlHelper.EscapeString(Convert.ToString(pCID)) & "' ")

                If objSel.Tables(0).Rows.Count > 0 Then

                    ' The row is replaced only when the local D_UPDATE is strictly older. An equal
                    ' or newer local value leaves the row untouched; this is what makes re-reading
                    ' the last day harmless. The two values are compared late-bound as Objects.
                    If objSel.Tables(0).Rows(0)("D_UPDATE") < pD_UPDATE Then

                        ' Deletes every row with this CID before inserting, so a CID held more
                        ' than once is reduced to the single incoming row.
                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_provider", " WHERE CID = '" & MySqlHelper.EscapeString(Convert.ToString(pCID)) & "'  ")

                        ' HOSPCODE always comes from vHcode rather than from the source row, and
                        ' USER_REC from the current user. STATUS_AF '2', STATUS '1' and FILE_ID
                        ' '0' are fixed; FILE_ID '0' is what the watermark query above filters on.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_provider (HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH" & _
                                                        ",PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE,USER_REC,STATUS_AF,STATUS,FILE_ID)", _
                                                     "'" & ModVariable.vHcode & "','" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PROVIDER"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("REGISTERNO"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("COUNCIL"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("CID"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PRENAME"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("NAME"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("LNAME"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("SEX"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("BIRTH"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PROVIDERTYPE"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("STARTDATE"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("OUTDATE"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("MOVEFROM"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("MOVETO"))) & "'," & _
                                                     "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("D_UPDATE"))) & "'," & _
                                                     "'" & ModVariable.vUSERID & "','2','1','0' " & "")


                    End If

                Else

                    ' A CID not held locally is inserted with the same values as the replacement
                    ' path.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_provider (HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH" & _
                                                    ",PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE,USER_REC,STATUS_AF,STATUS,FILE_ID)", _
                                                 "'" & ModVariable.vHcode & "','" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PROVIDER"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("REGISTERNO"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("COUNCIL"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("CID"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PRENAME"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("NAME"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("LNAME"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("SEX"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("BIRTH"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PROVIDERTYPE"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("STARTDATE"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("OUTDATE"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("MOVEFROM"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("MOVETO"))) & "'," & _
                                                 "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("D_UPDATE"))) & "'," & _
                                                 "'" & ModVariable.vUSERID & "','2','1','0' " & "")


                End If
                ' The counter rises for every source row, including rows skipped as not newer, so
                ' the label shows rows processed rather than rows written.
                icount = icount + 1
                Me.Label8.Text = "นำเข้าได้ " & icount & " รายการ"
                Me.Label8.Refresh()

                ' Percent of rows done: with 3 rows, 33.33 gives 33, 66.67 gives 67, and the last
                ' gives 100. It cannot pass 100 because i + 1 never exceeds the count. CInt rounds
                ' to the nearest integer, sending halves to the even one.
                ProgressBar1.Value = CInt(((i + 1) * 100) / objData.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as PROVIDER for m_community_activity. Here the key is VID, DATE_START, DATE_FINISH
    ''' and COMACTIVITY together, the source query applies only the date range, and the insert has
    ''' no STATUS column.
    ''' </summary>
    Private Sub COMMUNITY_ACTIVITY()

        Cursor.Current = Cursors.WaitCursor
        Dim objData, objScript, objUpdate As System.Data.DataSet
        Dim SqlStr1 As String
        Dim icount As Integer = 0
        Dim checkLast As String = ""
        Dim d_update As String = tmpUpdateTime

        ' Same day-start watermark as in PROVIDER, taken from this table's FILE_ID '0' rows.
        objUpdate = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", " m_community_activity ", " WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If Not objUpdate.Tables(0).Rows.Count = 0 Then
            checkLast = objUpdate.Tables(0).Rows(0)("D_UPDATE").ToString().Substring(0, 8) & "000000"
        Else
            checkLast = "00000000000000"
        End If

        Dim pField = ""
        Dim pData_Table = ""
        Dim pWhere = ""
        Dim pField_D_Update = ""

        If ModVariable.vImport43 = "1" Then
            objScript = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p1 ", " WHERE FILENAME = 'COMMUNITY_ACTIVITY' ")
        Else
            objScript = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'COMMUNITY_ACTIVITY' ")
        End If
        If objScript.Tables(0).Rows.Count > 0 Then
            pField = objScript.Tables(0).Rows(0)("SQL1")
            pData_Table = objScript.Tables(0).Rows(0)("SQl2")
            pWhere = objScript.Tables(0).Rows(0)("SQl3")
            pField_D_Update = objScript.Tables(0).Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            Dim uPDATETIME As Date = DateTimePicker1.Value
            checkLast = CInt(uPDATETIME.ToString("yyyyMMdd").Substring(0, 4)) - 543 & uPDATETIME.ToString("yyyyMMdd").Substring(4, 4) & "000000"

            Dim uPDATETIME2 As Date = DateTimePicker2.Value
            d_update = CInt(uPDATETIME2.ToString("yyyyMMdd").Substring(0, 4)) - 543 & uPDATETIME2.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If
        ' Only the date range filters the source rows; no extra condition or trailing text is
        ' added to this query.
        SqlStr1 = " SELECT " & pField & " FROM " & pData_Table & " WHERE ((" & pField_D_Update & ") >= '" & checkLast & "' AND (" & pField_D_Update & ") < '" & d_update & "')    "

        objData = ClsBusiness2.Lc_Business2.SELECT_SQL(SqlStr1)

        If objData.Tables(0).Rows.Count > 0 Then

            Dim vid, pDATE_START, pDATE_FINISH, pCOMACTIVITY, pD_UPDATE As Object
            Dim objSel As System.Data.DataSet

            For i As Integer = 0 To objData.Tables(0).Rows.Count - 1

                vid = objData.Tables(0).Rows(i)("VID")
                pDATE_START = objData.Tables(0).Rows(i)("DATE_START")
                pDATE_FINISH = objData.Tables(0).Rows(i)("DATE_FINISH")
                pCOMACTIVITY = objData.Tables(0).Rows(i)("COMACTIVITY")
                pD_UPDATE = objData.Tables(0).Rows(i)("D_UPDATE")

                ' A local row matches only when all four key values are equal. A change in any of
                ' them, such as a new DATE_FINISH, makes the row count as new, and it is inserted
                ' beside the old one.
                objSel = ClsBusiness.Lc_Business.SELECT_TABLE("VID,D_UPDATE", " m_community_activity ", " WHERE VID = '" & MySqlHelper.EscapeString(Convert.ToString(vid)) & "' AND DATE_START  = '" & MySqlHelper.EscapeString(Convert.ToString(pDATE_START)) & "' AND DATE_FINISH  = '" & MySqlHelper.EscapeString(Convert.ToString(pDATE_FINISH)) & "' AND COMACTIVITY = '" & MySqlHelper.EscapeString(Convert.ToString(pCOMACTIVITY)) & "' ")

                If objSel.Tables(0).Rows.Count > 0 Then

                    ' As in PROVIDER, the row is replaced only when the local D_UPDATE is strictly
                    ' older than the source value.
                    If objSel.Tables(0).Rows(0)("D_UPDATE") < pD_UPDATE Then

                        ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_community_activity ", " WHERE VID = '" & MySqlHelper.EscapeString(Convert.ToString(vid)) & "' AND DATE_START  = '" & MySqlHelper.EscapeString(Convert.ToString(pDATE_START)) & "' AND DATE_FINISH  = '" & MySqlHelper.EscapeString(Convert.ToString(pDATE_FINISH)) & "' AND COMACTIVITY = '" & MySqlHelper.EscapeString(Convert.ToString(pCOMACTIVITY)) & "' ")

                        ' STATUS_AF '2' and FILE_ID '0' are fixed, and FILE_ID '0' feeds the next
                        ' run's watermark. HOSPCODE and USER_REC come from module values.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_activity (HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                    "'" & ModVariable.vHcode & "','" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("VID"))) & "'," & _
                                                                                    "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("DATE_START"))) & "'," & _
                                                                                    "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("DATE_FINISH"))) & "'," & _
                                                                                    "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("COMACTIVITY"))) & "'," & _
                                                                                    "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PROVIDER"))) & "'," & _
                                                                                    "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("D_UPDATE"))) & "'," & _
                                                                                    "'" & ModVariable.vUSERID & "','2'," & _
                                                                                    "'0' " & "")

                    End If

                Else
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_community_activity (HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                        "'" & ModVariable.vHcode & "','" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("VID"))) & "'," & _
                                                                                        "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("DATE_START"))) & "'," & _
                                                                                        "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("DATE_FINISH"))) & "'," & _
                                                                                        "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("COMACTIVITY"))) & "'," & _
                                                                                        "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("PROVIDER"))) & "'," & _
                                                                                        "'" & MySqlHelper.EscapeString(Convert.ToString(objData.Tables(0).Rows(i)("D_UPDATE"))) & "'," & _
                                                                                        "'" & ModVariable.vUSERID & "','2'," & _
                                                                                        "'0' " & "")
                End If
                ' Counts every row read, whether it was written or skipped.
                icount = icount + 1
                Me.Label8.Text = "นำเข้าได้ " & icount & " รายการ"
                Me.Label8.Refresh()

                ProgressBar1.Value = CInt(((i + 1) * 100) / objData.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next

        End If
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Pulls the VILLAGE file into m_village as COMMUNITY_ACTIVITY does: from the last imported day
    ''' (or the chosen dates), a village not held is added and one held is replaced only when the
    ''' source D_UPDATE is newer.
    ''' </summary>
    Private Sub VILLAGE()

        Cursor.Current = Cursors.WaitCursor
        ' cols drives both the insert's column list and the values read from each source row, in
        ' the same order. The source query must return every name listed. Adding or removing a
        ' name keeps the placeholders and values in step on its own.
        Dim cols() As String = {"VID", "NTRADITIONAL", "NMONK", "NRELIGIONLEADER", "NBROADCAST", "NRADIO", "NPCHC", "NCLINIC", "NDRUGSTORE", "NCHILDCENTER", "NPSCHOOL", "NSSCHOOL", "NTEMPLE", "NRELIGIOUSPLACE", "NMARKET", "NSHOP", "NFOODSHOP", "NSTALL", "NRAINTANK", "NCHICKENFARM", "NPIGFARM", "WASTEWATER", "GARBAGE", "NFACTORY", "LATITUDE", "LONGITUDE", "OUTDATE", "NUMACTUALLY", "RISKTYPE", "NUMSTATELESS", "NEXERCISECLUB", "NOLDERLYCLUB", "NDISABLECLUB", "NNUMBERONECLUB", "D_UPDATE"}
        Dim icount As Integer = 0
        ' Fourteen zeros stay as the lower bound when no FILE_ID '0' village exists yet.
        Dim checkLast As String = "00000000000000"
        Dim d_update As String = tmpUpdateTime

        ' The watermark query runs through DialogQuery and gets the same day-start treatment as in
        ' the other methods.
        Dim objUpdate As DataTable = DialogQuery("SELECT D_UPDATE FROM m_village WHERE IFNULL(FILE_ID,'') = '0' ORDER BY D_UPDATE DESC LIMIT 1")
        If objUpdate.Rows.Count > 0 Then checkLast = objUpdate.Rows(0)("D_UPDATE").ToString().Substring(0, 8) & "000000"

        Dim pField = "", pData_Table = "", pField_D_Update = ""
        ' Only the field list, source table and D_UPDATE expression are read for VILLAGE, so no
        ' extra condition or trailing clause applies.
        Dim objScript As DataTable = DialogQuery("SELECT SQL1,SQl2,D_UPDATE FROM " & If(ModVariable.vImport43 = "1", "l_script_43_p1", "l_script_43_p2") & " WHERE FILENAME = 'VILLAGE'")
        If objScript.Rows.Count > 0 Then
            pField = objScript.Rows(0)("SQL1")
            pData_Table = objScript.Rows(0)("SQl2")
            pField_D_Update = objScript.Rows(0)("D_UPDATE")
        End If

        If chkDate.Checked = True Then
            checkLast = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & "000000"
            d_update = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & "999999"
        End If

        ' The bounds are passed as @p0 and @p1 instead of being spliced into the text. The query
        ' runs on the source connection from ClsDataAccess2.
        Dim objData As DataTable = ClsDataAccess.Query(ClsDataAccess2.Conn(), " SELECT " & pField & " FROM " & pData_Table & " WHERE ((" & pField_D_Update & ") >= @p0 AND (" & pField_D_Update & ") < @p1)", checkLast, d_update).Tables(0)
        ' The placeholder list is built once and reused for every row. @p0 is HOSPCODE, and the
        ' loop adds @p1 to @p36 for the 35 names in cols: @p1 to @p35 take those columns and @p36
        ' takes USER_REC. The literals '2' and '0' then fill STATUS_AF and FILE_ID, giving 39
        ' values for 39 columns.
        Dim sqlInsert As String = "INSERT INTO m_village (HOSPCODE," & String.Join(",", cols) & ",USER_REC,STATUS_AF,FILE_ID) VALUES (@p0"
        For c As Integer = 1 To cols.Length + 1
            sqlInsert &= ",@p" & c
        Next
        sqlInsert &= ",'2','0')"

        For i As Integer = 0 To objData.Rows.Count - 1
            Dim row As DataRow = objData.Rows(i)
            ' Looks up the held village by VID only, passing the key as a parameter.
            Dim objSel As DataTable = DialogQuery("SELECT D_UPDATE FROM m_village WHERE VID = @p0", Convert.ToString(row("VID")))
            ' OrElse short-circuits, so row 0 is read only when a row exists. A missing village
            ' and an older one take the same delete-then-insert path; for a new VID the delete
            ' matches nothing.
            If objSel.Rows.Count = 0 OrElse objSel.Rows(0)("D_UPDATE") < row("D_UPDATE") Then
                DialogExec("DELETE FROM m_village WHERE VID = @p0", Convert.ToString(row("VID")))
                ' Values are added in placeholder order: vHcode for @p0, the 35 cols for @p1 to
                ' @p35, and vUSERID for @p36, 37 in all. Convert.ToString turns DBNull into an
                ' empty string and passes numbers as text.
                Dim values As New List(Of Object)
                values.Add(ModVariable.vHcode)
                For Each c As String In cols
                    values.Add(Convert.ToString(row(c)))
                Next
                values.Add(ModVariable.vUSERID)
                DialogExec(sqlInsert, values.ToArray())
            End If
            ' Counts every row read, including villages skipped as not newer. The percentage is
            ' computed as in PROVIDER.
            icount = icount + 1
            Me.Label8.Text = "นำเข้าได้ " & icount & " รายการ"
            Me.Label8.Refresh()
            ProgressBar1.Value = CInt(((i + 1) * 100) / objData.Rows.Count)
            ProgressBar1.Refresh()
        Next
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
