' Picks and runs one KPI report routine on the form, chosen by the current ID. It first reads one
' connection settings row and copies its host, port, user name, password and database name into
' the shared ClsDataAccess3 settings. It continues only when getDB_Conn_db3 returns True. It then
' looks up the KPI definition for ID, switches some filter controls on or off, and dispatches on
' the definition's SQL_TEXT value to a report routine, often one shared routine that takes a short
' code string. After that routine returns, it sets the tmpShowType or tmpShowType2 flag for some
' cases and stores GRAPH_TYPE in tmpGraphtype for the rest of the form.
Imports System.Data.OleDb
Imports System.Math
Imports System.Net.Dns
Imports ZipForge
Imports Microsoft.VisualBasic

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs synchronously on the caller's thread, so the whole configuration read, connection
    ''' check, lookup and report routine finish before control returns. Every setting it changes is
    ''' a form-level field or control state, not a return value.
    ''' </summary>
    Private Sub ReportType()
        ' The wait cursor is put back to the default at the end of the method. The Exit Sub
        ' returns further down leave the method before that reset runs.
        Cursor.Current = Cursors.WaitCursor
        Dim dsKPI_Data1 As DataSet
        ' These start empty, but they are read only inside the If below, after the configuration
        ' row has filled them.
        Dim strHost_old As String = ""
        Dim strUsername_old As String = ""
        Dim strPassword_old As String = ""
        Dim strPort_old As String = ""
        Dim strDBName_old As String = ""
        Dim dsKPI_Data As DataSet

        ' Reads the settings row whose ROWID is '01' from l_config_mypcu_pro. Only the first row
        ' returned is used below.
        dsKPI_Data1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        ' When no settings row exists, the rest of the method is skipped and only the cursor reset
        ' at the end runs.
        If dsKPI_Data1.Tables(0).Rows.Count > 0 Then
            ' Item returns an Object, and each field is converted implicitly to String on
            ' assignment. These reads sit outside the Try further down, so an error converting a
            ' column value is not caught by that Try.
            strHost_old = dsKPI_Data1.Tables(0).Rows(0).Item("HOST")
            strUsername_old = dsKPI_Data1.Tables(0).Rows(0).Item("USERNAME")
            strPassword_old = dsKPI_Data1.Tables(0).Rows(0).Item("PASSWORD")
            strPort_old = dsKPI_Data1.Tables(0).Rows(0).Item("PORT")
            strDBName_old = dsKPI_Data1.Tables(0).Rows(0).Item("DATABASENAME")
            ' All five settings are assigned before getDB_Conn_db3 is called, so that call runs
            ' after ClsDataAccess3 holds the values from this row.
            ClsDataAccess3.G_DBIPServer3 = strHost_old
            ClsDataAccess3.G_DBPortServer3 = strPort_old
            ClsDataAccess3.G_DBUserName3 = strUsername_old
            ClsDataAccess3.G_DBPassword3 = strPassword_old
            ClsDataAccess3.G_DBName3 = strDBName_old
            ' The Catch of this Try is empty. Any exception from the connection check, the KPI
            ' lookup or the control changes is swallowed, and control then falls through to the
            ' cursor reset at the end of the method.
            Try
                ' When this returns anything other than True, the lookup and the report are
                ' skipped without any message.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    ' Matches ID against KPI_ITEM, KPI_SUB_ITEM and KPI_SUB_ITEM2 joined into one
                    ' string. For example, with items "01", "02" and "" the joined value is
                    ' "0102", which matches ID 0102. Before ID is placed inside the quoted
                    ' literal, each backslash is doubled and then each single quote is doubled. So
                    ' ab'c becomes ab''c and a\b becomes a\\b. Only the first matching row is
                    ' used.
                    dsKPI_Data = ClsBusiness.Lc_Business.SELECT_TABLE("SQL_TEXT,GRAPH_TYPE,KPI_ITEM", "l_kpi_pro", "WHERE CONCAT(KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2) = '" & CStr(ID).Replace("\", "\\").Replace("'", "''") & "'")
                    If dsKPI_Data.Tables(0).Rows.Count > 0 Then
                        ' tmpItem is a form-level field, so the KPI_ITEM of the last report run
                        ' stays visible to other form code after this method ends.
                        tmpItem = dsKPI_Data.Tables(0).Rows(0).Item("KPI_ITEM").ToString
                        ' KPI_ITEM "99" checks chk1 and disables chk3, cboHosp and Panel2. Any
                        ' other item enables those three controls again, which undoes a lock left
                        ' by an earlier "99" report. The Else branch does not change chk1, so it
                        ' stays checked.
                        If tmpItem = "99" Then
                            chk1.Checked = True
                            chk3.Enabled = False
                            cboHosp.Enabled = False
                            Panel2.Enabled = False
                        Else
                            chk3.Enabled = True
                            cboHosp.Enabled = True
                            Panel2.Enabled = True
                        End If

                        ' An exception thrown by any report routine below lands in this Catch and
                        ' returns at once. tmpGraphtype and the show-type flags then keep their
                        ' earlier values, and the cursor is not reset.
                        Try
                            ' SQL_TEXT is an Object compared with string constants, so only an
                            ' exact text match selects a case. With no match, no routine runs, but
                            ' GRAPH_TYPE is still stored below. Cases that set neither flag leave
                            ' tmpShowType and tmpShowType2 as an earlier run left them. Each flag
                            ' is set only after its routine returns, so the routine does not see
                            ' the new value.
                            Select Case dsKPI_Data.Tables(0).Rows(0).Item("SQL_TEXT")
                                Case "data01"
                                    data01()
                                    tmpShowType2 = "1"
                                Case "surveil_03" ''ตาม
                                    surveil_03()
                                    tmpShowType2 = "1"
                                Case "surveil_04" ''ตาม
                                    ' The base surveil_04 case passes code "0". Each surveil_04_N
                                    ' case below passes its suffix N as the code, for example
                                    ' surveil_04_7 passes "7", and all of them set tmpShowType2.
                                    surveil_04("0")
                                    tmpShowType2 = "1"
                                Case "surveil_04_1" ''ตาม
                                    surveil_04("1")
                                    tmpShowType2 = "1"
                                Case "surveil_04_2" ''ตาม
                                    surveil_04("2")
                                    tmpShowType2 = "1"
                                Case "surveil_04_3" ''ตาม
                                    surveil_04("3")
                                    tmpShowType2 = "1"
                                Case "surveil_04_4" ''ตาม
                                    surveil_04("4")
                                    tmpShowType2 = "1"
                                Case "surveil_04_5" ''ตาม
                                    surveil_04("5")
                                    tmpShowType2 = "1"
                                Case "surveil_04_6" ''ตาม
                                    surveil_04("6")
                                    tmpShowType2 = "1"
                                Case "surveil_04_7" ''ตาม
                                    surveil_04("7")
                                    tmpShowType2 = "1"
                                Case "surveil_04_8" ''ตาม
                                    surveil_04("8")
                                    tmpShowType2 = "1"
                                Case "surveil_04_9" ''ตาม
                                    surveil_04("9")
                                    tmpShowType2 = "1"
                                Case "surveil_04_10" ''ตาม
                                    surveil_04("10")
                                    tmpShowType2 = "1"
                                Case "surveil_04_11" ''ตาม
                                    surveil_04("11")
                                    tmpShowType2 = "1"
                                Case "surveil_04_12" ''ตาม
                                    surveil_04("12")
                                    tmpShowType2 = "1"
                                ' data02, data04, data06, poptype2, popAge2, kpi_17_3 and both
                                ' pingpong cases set tmpShowType to "2". All other flagged cases
                                ' set tmpShowType2 to "1" instead.
                                Case "data02"
                                    data02()
                                    tmpShowType = "2"
                                Case "data03"
                                    data03()
                                    tmpShowType2 = "1"
                                Case "data04" ''หลายตำบล
                                    data04()
                                    tmpShowType = "2"
                                Case "data05" ''ตาม
                                    data05()
                                    tmpShowType2 = "1"
                                Case "data06" ''หลายตำบล
                                    data06()
                                    tmpShowType = "2"
                                Case "poptype" ''ตาม
                                    poptype()
                                Case "poptype2" ''หลายตำบล
                                    popType2()
                                    tmpShowType = "2"
                                Case "popAge" ''ตาม
                                    popAge()
                                Case "popAge2" ''หลายตำบล
                                    popAge2()
                                    tmpShowType = "2"
                                Case "popMoo" ''ตาม
                                    popMoo()
                                    tmpShowType2 = "1"
                                Case "popMoo2" ''ตาม
                                    popMoo2()
                                    tmpShowType2 = "1"
                                Case "popRelig"
                                    ' popRelig, popEdu, popOther4, popOther5 and popoccu all share
                                    ' popOther, which is told apart only by the code string "3",
                                    ' "4", "6", "7" or "2".
                                    popOther("3") ''ศาสนา
                                Case "popEdu"
                                    popOther("4") ''การศึกษา
                                Case "popOther4"
                                    popOther("6") ''ความพิการ
                                Case "popOther5"
                                    popOther("7") ''ความพิการ
                                Case "popRight"
                                    popRight() ''สิทธิ์รักษา
                                Case "popRight1" ''ตาม
                                    popRight1()
                                    tmpShowType2 = "1"
                                Case "popRight2" ''หลายตำบล
                                    popRight2()
                                Case "popRight3" ''หลายตำบล
                                    popRight3()
                                Case "popoccu"
                                    popOther("2") ''อาชีพ
                                Case "home1"
                                    home1()
                                    tmpShowType2 = "1"
                                Case "opvisit"
                                    opvisit()
                                    tmpShowType2 = "1"
                                Case "op10" ''ตาม
                                    ' op10 and op20 share op10 with the codes "10" and "20". The
                                    ' _2 variants send the same codes to op10_2.
                                    op10("10")
                                Case "op20" ''ตาม
                                    op10("20")
                                Case "op10_2" ''หลาย
                                    op10_2("10")
                                Case "op20_2" ''หลาย
                                    op10_2("20")
                                Case "opvisit_persontype01" ''ตาม
                                    opvisit_persontype01()
                                Case "opvisit_persontype02" ''ตาม
                                    opvisit_persontype02()
                                Case "opvisit_persontype03" ''ตาม
                                    opvisit_persontype03()
                                Case "opvisit_persontype04" ''ตาม
                                    opvisit_persontype04()
                                Case "op_a09" ''ตาม
                                    ' Each op_ case passes op_surveil a condition on RESULT4 plus
                                    ' a display label. LIKE 'A09%' matches any value that starts
                                    ' with A09. The conditions are padded with spaces so they can
                                    ' be joined directly to other SQL text.
                                    op_surveil(" RESULT4 LIKE 'A09%' ", "อุจจาระร่วง")
                                Case "op_a05" ''ตาม
                                    op_surveil(" RESULT4 LIKE 'A05%' ", "อาหารเป็นพิษ")
                                Case "op_b01" ''ตาม
                                    op_surveil(" RESULT4 LIKE 'B01%' ", "สุกใส")
                                Case "op_h109" ''ตาม
                                    ' The parentheses keep the OR together as one condition: an
                                    ' exact H109, or any value starting with B30. This holds
                                    ' wherever the text is placed inside a larger WHERE clause.
                                    op_surveil(" (RESULT4 = 'H109' OR RESULT4 LIKE 'B30%') ", "ตาแดง")
                                Case "op_a91" ''ตาม
                                    ' This condition also combines a prefix match with an exact
                                    ' value, A90, inside parentheses.
                                    op_surveil(" (RESULT4 LIKE 'A91%' OR RESULT4 = 'A90') ", "ไข้เลือดออก")
                                Case "op_r50" ''ตาม
                                    op_surveil(" RESULT4 LIKE 'R50%' ", "ไข้ไม่ทราบสาเหตุ")
                                Case "surveil_01" ''ตาม
                                    ' Both surveillance routines receive the fixed code "10" and
                                    ' set no show-type flag.
                                    surveil_01("10")
                                Case "surveil_02" ''ตาม
                                    surveil_02("10")
                                Case "thai_drug_all"
                                    thai_drug_all()
                                Case "thai_drug_all_price"
                                    thai_drug_all_price()
                                Case "thai_drug"
                                    thai_drug()
                                Case "thai_drug_price"
                                    thai_drug_price()
                                Case "chronic_ht01"
                                    ' The four chronic_ht cases each call their own routine
                                    ' without an argument and set tmpShowType2.
                                    chronic_ht01()
                                    tmpShowType2 = "1"
                                Case "chronic_ht02"
                                    chronic_ht02()
                                    tmpShowType2 = "1"
                                Case "chronic_ht03"
                                    chronic_ht03()
                                    tmpShowType2 = "1"
                                Case "chronic_ht04"
                                    chronic_ht04()
                                    tmpShowType2 = "1"
                                Case "kpi_19_1" 'ร้อยละของสตรีตั้งครรภ์ที่มาฝากครรภ์ครั้งแรกที่ มีอายุครรภ์ น้อยกว่า ๑๒ สัปดาห์
                                    ' kpi_19_1 and kpi_19_1_2 share kpi_19_1 with codes "1" and
                                    ' "2". The kpi_19_2 pair does the same with kpi_19_2 and also
                                    ' sets tmpShowType2.
                                    kpi_19_1("1")
                                Case "kpi_19_1_2" 'ร้อยละของสตรีตั้งครรภ์ที่มาฝากครรภ์ครั้งแรกที่ มีอายุครรภ์ น้อยกว่า ๑๒ สัปดาห์
                                    kpi_19_1("2")
                                Case "kpi_19_2" 'ร้อยละของสตรีตั้งครรภ์ที่ฝากครรภ์ครั้งแรกที่อายุครรภ์ น้อยกว่า ๑๒ สัปดาห์ ได้รับการตรวจครบ 
                                    kpi_19_2("1")
                                    tmpShowType2 = "1"
                                Case "kpi_19_2_2" 'ร้อยละของสตรีตั้งครรภ์ที่ฝากครรภ์ครั้งแรกที่อายุครรภ์ น้อยกว่า ๑๒ สัปดาห์ ได้รับการตรวจครบ 
                                    kpi_19_2("2")
                                    tmpShowType2 = "1"
                                Case "kpi_12_1" 'ร้อยละของสตรีตั้งครรภ์ที่มาฝากครรภ์ครั้งแรก อายุครรภ์ไม่เกิน 12 สัปดาห์ และได้รับการตรวจเลือดหา HIV VDRL เข้าเกณฑ์
                                    ' For kpi_12 through kpi_16, each _1 case calls its own
                                    ' routine with no flag, and each _2 case calls its own routine
                                    ' and sets tmpShowType2.
                                    kpi_12_1()
                                Case "kpi_12_2" 'ร้อยละของสตรีตั้งครรภ์ที่มาฝากครรภ์ครั้งแรก อายุครรภ์ไม่เกิน 12 สัปดาห์ และได้รับการตรวจเลือดหา HIV VDRL
                                    kpi_12_2()
                                    tmpShowType2 = "1"
                                Case "kpi_13_1" 'ร้อยละของสตรีตั้งครรภ์ที่ได้รับการตรวจภายในก่อน ๒๐ สัปดาห์ เข้าเกณฑ์
                                    kpi_13_1()
                                Case "kpi_13_2" 'ร้อยละของสตรีตั้งครรภ์ที่ได้รับการตรวจภายในก่อน ๒๐ สัปดาห์
                                    kpi_13_2()
                                    tmpShowType2 = "1"
                                Case "kpi_14_1" 'ร้อยละของหญิงหลังคลอดตรวจภายในหลังคลอด เข้าเกณฑ์
                                    kpi_14_1()
                                Case "kpi_14_2" 'ร้อยละของหญิงหลังคลอดตรวจภายในหลังคลอด 
                                    kpi_14_2()
                                    tmpShowType2 = "1"
                                Case "kpi_15_1" 'ร้อยละความครอบคลุมของหญิงหลังคลอดได้รับการตรวจหลังคลอด ๖ สัปดาห์ เข้าเกณฑ์
                                    kpi_15_1()
                                Case "kpi_15_2" 'ร้อยละความครอบคลุมของหญิงหลังคลอดได้รับการตรวจหลังคลอด ๖ สัปดาห์
                                    kpi_15_2()
                                    tmpShowType2 = "1"
                                Case "kpi_16_1" 'ร้อยละของหญิงตั้งครรภ์ได้รับการดูแลตามเกณฑ์ เข้าเกณฑ์
                                    kpi_16_1()
                                Case "kpi_16_2" 'ร้อยละของหญิงตั้งครรภ์ได้รับการดูแลตามเกณฑ์ 
                                    kpi_16_2()
                                    tmpShowType2 = "1"
                                Case "kpi_9_1" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    ' The kpi_9 cases alternate. Odd codes "1", "3" through "11"
                                    ' go to kpi_9 without a flag, and even codes "2" through "12"
                                    ' go to kpi_9_1 and set tmpShowType2. For example, kpi_9_8
                                    ' calls kpi_9_1("8").
                                    kpi_9("1")
                                Case "kpi_9_2" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9_1("2")
                                    tmpShowType2 = "1"
                                Case "kpi_9_3" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9("3")
                                Case "kpi_9_4" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9_1("4")
                                    tmpShowType2 = "1"
                                Case "kpi_9_5" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9("5")
                                Case "kpi_9_6" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9_1("6")
                                    tmpShowType2 = "1"
                                Case "kpi_9_7" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9("7")
                                Case "kpi_9_8" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9_1("8")
                                    tmpShowType2 = "1"
                                Case "kpi_9_9" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9("9")
                                Case "kpi_9_10" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9_1("10")
                                    tmpShowType2 = "1"
                                Case "kpi_9_11" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9("11")
                                Case "kpi_9_12" 'ร้อยละของเด็ก 0-5 ปี ได้รับการตรวจพัฒนาการตามวัย
                                    kpi_9_1("12")
                                    tmpShowType2 = "1"
                                Case "kpi_20_0" 'ร้อยละของประชาชนใน เขตที่รับผิดชอบได้รับการคัดกรองความเสี่ยงเรื่อง
                                    ' The code passed here is one more than the case suffix.
                                    ' kpi_20_0 sends "1" to kpi_20, and kpi_20_3 sends "4" to
                                    ' kpi_20_1. Odd codes go to kpi_20 without a flag, and even
                                    ' codes go to kpi_20_1 and set tmpShowType2.
                                    kpi_20("1")
                                Case "kpi_20_1" 'ร้อยละของประชาชนใน เขตที่รับผิดชอบได้รับการคัดกรองความเสี่ยงเรื่อง
                                    kpi_20_1("2")
                                    tmpShowType2 = "1"
                                Case "kpi_20_2" 'ร้อยละของประชาชนใน เขตที่รับผิดชอบได้รับการคัดกรองความเสี่ยงเรื่อง
                                    kpi_20("3")
                                Case "kpi_20_3" 'ร้อยละของประชาชนใน เขตที่รับผิดชอบได้รับการคัดกรองความเสี่ยงเรื่อง
                                    kpi_20_1("4")
                                    tmpShowType2 = "1"
                                Case "kpi_20_4" 'ร้อยละของประชาชนใน เขตที่รับผิดชอบได้รับการคัดกรองความเสี่ยงเรื่อง
                                    kpi_20("5")
                                Case "kpi_20_5" 'ร้อยละของประชาชนใน เขตที่รับผิดชอบได้รับการคัดกรองความเสี่ยงเรื่อง
                                    kpi_20_1("6")
                                    tmpShowType2 = "1"
                                Case "kpi_21_1_1" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี เข้าเกณฑ์
                                    ' Each kpi_21_1_N case sends N to kpi_21 without a flag. Each
                                    ' kpi_21_2_N case below sends the same N to kpi_21_1 and sets
                                    ' tmpShowType2.
                                    kpi_21("1")
                                Case "kpi_21_1_2" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี เข้าเกณฑ์
                                    kpi_21("2")
                                Case "kpi_21_1_3" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี เข้าเกณฑ์
                                    kpi_21("3")
                                Case "kpi_21_1_4" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี เข้าเกณฑ์
                                    kpi_21("4")
                                Case "kpi_21_1_5" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี เข้าเกณฑ์
                                    kpi_21("5")
                                Case "kpi_21_1_6" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี เข้าเกณฑ์
                                    kpi_21("6")
                                Case "kpi_21_2_1" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี
                                    kpi_21_1("1")
                                    tmpShowType2 = "1"
                                Case "kpi_21_2_2" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี
                                    kpi_21_1("2")
                                    tmpShowType2 = "1"
                                Case "kpi_21_2_3" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี
                                    kpi_21_1("3")
                                    tmpShowType2 = "1"
                                Case "kpi_21_2_4" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี
                                    kpi_21_1("4")
                                    tmpShowType2 = "1"
                                Case "kpi_21_2_5" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี
                                    kpi_21_1("5")
                                    tmpShowType2 = "1"
                                Case "kpi_21_2_6" 'ร้อยละของประชากรอายุ  15 ปีขึ้นไป ได้รับการคัดกรองเบาหวาน 1 ครั้ง ในรอบ 5 ปี
                                    kpi_21_1("6")
                                    tmpShowType2 = "1"
                                Case "kpi_21_3" 'ร้อยละของประชากรอายุ 15 ปีขึ้นไป ที่มีภาวะอ้วน ลงพุง ที่เสี่ยงต่อ โรคเบาหวานได้รับการคัดกรอง
                                    ' kpi_21_3 and kpi_21_5 make the same call as kpi_21_1_3 and
                                    ' kpi_21_1_5. kpi_21_4 and kpi_21_6 make the same call as
                                    ' kpi_21_2_4 and kpi_21_2_6.
                                    kpi_21("3")
                                Case "kpi_21_4" 'ร้อยละของประชากรอายุ 15 ปีขึ้นไป ที่มีภาวะอ้วน ลงพุง ที่เสี่ยงต่อ โรคเบาหวานได้รับการคัดกรอง
                                    kpi_21_1("4")
                                    tmpShowType2 = "1"
                                Case "kpi_21_5" 'ร้อยละของประชากรอายุ 15 ปีขึ้นไป ที่มีภาวะอ้วน ลงพุง ที่เสี่ยงต่อ โรคเบาหวานได้รับการคัดกรอง
                                    kpi_21("5")
                                Case "kpi_21_6" 'ร้อยละของประชากรอายุ 15 ปีขึ้นไป ที่มีภาวะอ้วน ลงพุง ที่เสี่ยงต่อ โรคเบาหวานได้รับการคัดกรอง
                                    kpi_21_1("6")
                                    tmpShowType2 = "1"
                                Case "kpi_17" ''ร้อยละของผู้ป่วยวัณโรครายใหม่ได้รับการวินิจฉัย 
                                    ' An empty code string is passed here, and also to kpi_17_1,
                                    ' dt01, dt02, MR01, MR02 and FLU.
                                    kpi_17("")
                                Case "kpi_17_1" ''ร้อยละของผู้ป่วยวัณโรครายใหม่ได้รับการวินิจฉัย 
                                    kpi_17_1("")
                                    tmpShowType2 = "1"
                                Case "kpi_17_2" '' ร้อยละของผู้ป่วยวัณโรครายใหม่ขึ้นทะเบียนแล้ว
                                    kpi_17_2()
                                Case "kpi_17_3" '' ร้อยละของผู้ป่วยวัณโรครายใหม่ขึ้นทะเบียนแล้ว
                                    kpi_17_3()
                                    tmpShowType = "2"
                                Case "chronics_ht03" 'บัญชียา
                                    ' The chronic_monitor code is two less than the case suffix.
                                    ' chronics_ht03 sends "1" and chronics_ht08 sends "6", and
                                    ' every one of these cases sets tmpShowType2.
                                    chronic_monitor("1")
                                    tmpShowType2 = "1"
                                Case "chronics_ht04" 'บัญชียา
                                    chronic_monitor("2")
                                    tmpShowType2 = "1"
                                Case "chronics_ht05" 'บัญชียา
                                    chronic_monitor("3")
                                    tmpShowType2 = "1"
                                Case "chronics_ht06" 'บัญชียา
                                    chronic_monitor("4")
                                    tmpShowType2 = "1"
                                Case "chronics_ht07" 'บัญชียา
                                    chronic_monitor("5")
                                    tmpShowType2 = "1"
                                Case "chronics_ht08" 'บัญชียา
                                    chronic_monitor("6")
                                    tmpShowType2 = "1"
                                Case "fp_01"
                                    ' fp_01, fp_01_2 and fp_01_3 send "1", "2" and "3" to fp_01,
                                    ' which matches the pattern used for epi_01 further down.
                                    fp_01("1")
                                    tmpShowType2 = "1"
                                Case "fp_01_2"
                                    fp_01("2")
                                    tmpShowType2 = "1"
                                Case "fp_01_3"
                                    fp_01("3")
                                    tmpShowType2 = "1"
                                Case "kpi_34_1" 'ร้อยละของผู้ป่วย เบาหวาน ความดันโลหิตสูง ขึ้นทะเบียน
                                    ' kpi_34 serves the kpi_34, kpi_35, kpi_36, kpi_46 and kpi_47
                                    ' cases, all told apart by a code from "1" to "13". The codes
                                    ' do not follow the case names in order: kpi_35_4 uses "10",
                                    ' kpi_36_1 uses "7", and kpi_36_4 uses "11".
                                    kpi_34("1")
                                Case "kpi_34_2" 'ร้อยละของผู้ป่วย เบาหวาน ความดันโลหิตสูง ขึ้นทะเบียน
                                    kpi_34("2")
                                Case "kpi_34_3" 'ร้อยละของผู้ป่วย เบาหวาน ความดันโลหิตสูง ขึ้นทะเบียน
                                    kpi_34("3")
                                Case "kpi_35_1" 'ร้อยละของผู้เป็น เบาหวาน ได้รับการตรวจ FBS หรือ RPG (หรือ HbA1C)
                                    kpi_34("4")
                                Case "kpi_35_2" 'ร้อยละของผู้เป็น เบาหวาน ได้รับการตรวจ FBS หรือ RPG (หรือ HbA1C)
                                    kpi_34("5")
                                Case "kpi_35_3" 'อัตราผู้ป่วยเบาหวานควบคุมได้ใน 1 ปี
                                    kpi_34("6")
                                Case "kpi_35_4" 'อัตราการควบคุมไม่ได้ในปีนี้
                                    kpi_34("10")
                                Case "kpi_36_1" 'อัตราผู้ป่วยความดันโลหิตสูงควบคุมได้ใน 1 ปี
                                    kpi_34("7")
                                Case "kpi_36_2" 'อัตราผู้ป่วยความดันโลหิตสูงควบคุมได้ใน 1 ปี
                                    kpi_34("8")
                                Case "kpi_36_3" 'อัตราการควบคุมไม่ได้ในปีนี้
                                    kpi_34("9")
                                Case "kpi_36_4" 'อัตราการควบคุมไม่ได้ในปีนี้
                                    kpi_34("11")
                                Case "kpi_46" 'ร้อยละของผู้เป็น เบาหวาน ได้รับการตรวจ HbA1C
                                    kpi_34("12")
                                Case "kpi_47" 'ร้อยละประชาชนเป็นโรคเรื้อรัง โรคความดันโลหิตสูง
                                    kpi_34("13")
                                Case "kpi_34_1_1" 'ร้อยละของผู้ป่วย เบาหวาน ความดันโลหิตสูง ขึ้นทะเบียน
                                    ' Each case in this block is the name of a kpi_34 case above
                                    ' with "_1" added. Each one sends the same code to kpi_34_1
                                    ' and sets tmpShowType2. For example, kpi_35_3 calls
                                    ' kpi_34("6") and kpi_35_1_3 calls kpi_34_1("6").
                                    kpi_34_1("1")
                                    tmpShowType2 = "1"
                                Case "kpi_34_1_2" 'ร้อยละของผู้ป่วย เบาหวาน ความดันโลหิตสูง ขึ้นทะเบียน
                                    kpi_34_1("2")
                                    tmpShowType2 = "1"
                                Case "kpi_34_1_3" 'ร้อยละของผู้ป่วย เบาหวาน ความดันโลหิตสูง ขึ้นทะเบียน
                                    kpi_34_1("3")
                                    tmpShowType2 = "1"
                                Case "kpi_35_1_1" 'ร้อยละของผู้เป็น เบาหวาน ได้รับการตรวจ FBS หรือ RPG (หรือ HbA1C)
                                    kpi_34_1("4")
                                    tmpShowType2 = "1"
                                Case "kpi_35_1_2" 'ร้อยละของผู้เป็น เบาหวาน ได้รับการตรวจ FBS หรือ RPG (หรือ HbA1C)
                                    kpi_34_1("5")
                                    tmpShowType2 = "1"
                                Case "kpi_35_1_3" 'อัตราผู้ป่วยเบาหวานควบคุมได้ใน 1 ปี
                                    kpi_34_1("6")
                                    tmpShowType2 = "1"
                                Case "kpi_35_1_4" 'อัตราการควบคุมไม่ได้ในปีนี้
                                    kpi_34_1("10")
                                    tmpShowType2 = "1"
                                Case "kpi_36_1_1" 'อัตราผู้ป่วยความดันโลหิตสูงควบคุมได้ใน 1 ปี
                                    kpi_34_1("7")
                                    tmpShowType2 = "1"
                                Case "kpi_36_1_2" 'อัตราผู้ป่วยความดันโลหิตสูงควบคุมได้ใน 1 ปี
                                    kpi_34_1("8")
                                    tmpShowType2 = "1"
                                Case "kpi_36_1_3" 'อัตราการควบคุมไม่ได้ในปีนี้
                                    kpi_34_1("9")
                                    tmpShowType2 = "1"
                                Case "kpi_36_1_4" 'อัตราการควบคุมไม่ได้ในปีนี้
                                    kpi_34_1("11")
                                    tmpShowType2 = "1"
                                Case "kpi_46_1" 'ร้อยละของผู้เป็น เบาหวาน ได้รับการตรวจ HbA1C
                                    kpi_34_1("12")
                                    tmpShowType2 = "1"
                                Case "kpi_47_1" 'ร้อยละประชาชนเป็นโรคเรื้อรัง โรคความดันโลหิตสูง
                                    kpi_34_1("13")
                                    tmpShowType2 = "1"
                                Case "anc_01" ''ตาม
                                    ' anc_01 and anc_01_1 send "1" and "2" without a flag. The
                                    ' anc_02 and anc_03 cases pass codes in the same way and set
                                    ' tmpShowType2.
                                    anc_01("1")
                                Case "anc_01_1" ''ตาม
                                    anc_01("2")
                                Case "anc_02" ''ตาม
                                    anc_02("1")
                                    tmpShowType2 = "1"
                                Case "anc_02_1" ''ตาม
                                    anc_02("2")
                                    tmpShowType2 = "1"
                                Case "anc_03" ''ตาม
                                    anc_03("1")
                                    tmpShowType2 = "1"
                                Case "anc_03_1" ''ตาม
                                    anc_03("2")
                                    tmpShowType2 = "1"
                                Case "anc_03_2" ''ตาม
                                    anc_03("3")
                                    tmpShowType2 = "1"
                                Case "dt01"
                                    dt01("")
                                Case "dt02"
                                    dt02("")
                                    tmpShowType2 = "1"
                                Case "epi_01"
                                    epi_01("1")
                                    tmpShowType2 = "1"
                                Case "epi_01_2"
                                    epi_01("2")
                                    tmpShowType2 = "1"
                                Case "epi_01_3"
                                    epi_01("3")
                                    tmpShowType2 = "1"
                                Case "pingpong1"
                                    ' pingpong1 and pingpong below run the same routine and set
                                    ' the same flag, so either SQL_TEXT value produces the same
                                    ' report.
                                    Call pingpong1()
                                    tmpShowType = "2"
                                Case "com060101"
                                    ' com060101 is the only case routed to com_service, and it
                                    ' passes the code "1".
                                    com_service("1")
                                    tmpShowType2 = "1"
                                Case "MR01"
                                    MR01("")
                                Case "MR02"
                                    MR02("")
                                    tmpShowType2 = "1"
                                Case "FLU"
                                    FLU("")
                                    tmpShowType2 = "1"
                                Case "kpi_20_7"
                                    ' kpi_20_7 and kpi_20_6 take code "1". Their _1 variants send
                                    ' "2" to the same routines, and all four set tmpShowType2.
                                    kpi_20_7("1")
                                    tmpShowType2 = "1"
                                Case "kpi_20_6"
                                    kpi_20_6("1")
                                    tmpShowType2 = "1"
                                Case "kpi_20_7_1"
                                    kpi_20_7("2")
                                    tmpShowType2 = "1"
                                Case "kpi_20_6_1"
                                    kpi_20_6("2")
                                    tmpShowType2 = "1"
                                Case "ontop"
                                    ' ontop takes no argument and sets tmpShowType2.
                                    Call ontop()
                                    tmpShowType2 = "1"
                                Case "pingpong"
                                    Call pingpong1()
                                    tmpShowType = "2"
                            End Select
                        Catch ex As Exception
                            Exit Sub
                        End Try
                        ' GRAPH_TYPE is stored only after the report routine has returned without
                        ' an exception, so the routine still sees the previous tmpGraphtype while
                        ' it runs.
                        tmpGraphtype = dsKPI_Data.Tables(0).Rows(0).Item("GRAPH_TYPE")
                    Else

                        ' When no KPI definition matches ID, the method returns here. No routine
                        ' runs, the controls and flags are left unchanged, and the cursor is not
                        ' reset.
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            Finally

            End Try
        End If
        ' This reset runs when every step completed, when there was no settings row, when
        ' getDB_Conn_db3 did not return True, or when the outer Catch swallowed an exception.
        Cursor.Current = Cursors.Default
    End Sub
End Class
