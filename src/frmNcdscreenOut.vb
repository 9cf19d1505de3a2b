''' <summary>
''' Fills a local staging table with NCD screening records from a second database, then lets the
''' user copy selected records into the local m_ncdscreen table. Those records were logged at other
''' units for people registered at this unit (vHcode). On load the columns are built and Timer1
''' fires once: contest tests the second database, enabling cmdOnline only on success, and Showdata
''' lists staged rows not yet in m_ncdscreen. cmdOnline_Click truncates my_ncdscreen, refills it for
''' the date range and refreshes the list. Clicking a row stores its keys in the four tmp fields and
''' enables cmdSave, whose insert removes that row from the next refresh.
''' </summary>
Public Class frmNcdscreenOut
    ''' <summary>
    ''' The four tmp fields are written only by ListView1_Click from the clicked row and read by
    ''' cmdSave_Click as lookup keys; tmpDateserv gets the raw DATE_SERV from the hidden column 4.
    ''' </summary>
    Dim tmpDateserv As String = ""
    ''' <summary>
    ''' Raw SCREENPLACE code, taken from hidden column 19 rather than the "code : name" text in
    ''' column 18.
    ''' </summary>
    Dim tmpHospserv As String = ""
    ''' <summary>
    ''' Holds the decoded CID shown in column 2, so cmdSave_Click must Encode it again before
    ''' matching my_ncdscreen.
    ''' </summary>
    Dim tmpCID As String = ""
    Dim tmpPID As String = ""
    Private Sub frmNcdscreenOut_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Save stays off until a row has been clicked and the keys it needs are filled.
        cmdSave.Enabled = False

        ' Column order must match the order DisplayData2 adds subitems and the indexes
        ' ListView1_Click reads: 0 PID, 2 decoded CID, 4 raw DATE_SERV, 19 raw SCREENPLACE, 20 raw
        ' CID.
        With ListView1
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' Width 0 hides the raw yyyyMMdd value; the visible date column after it carries the
            ' formatted version.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่คัดกรอง", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานที่", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx บุหรี่", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx แอลกอฮอลล์", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx เบาหวานในญาติ", 100, HorizontalAlignment.Center)
            .Columns.Add("Hx ความดันฯในญาติ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 1", 80, HorizontalAlignment.Center)
            .Columns.Add("BP 2", 80, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
            ' Hidden second copy holding only the bare SCREENPLACE code, which is index 19 and
            ' becomes tmpHospserv.
            .Columns.Add("สถานบริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("CID", 0, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The connection test and first load run from the timer tick, after the Load handler has
        ' returned.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Reads connection settings from row '01' of l_config_mypcu_pro into ClsDataAccess3 and
    ''' enables cmdOnline only when getDB_Conn_db3 returns True; False or any exception disables it.
    ''' With no config row, nothing is changed and cmdOnline keeps its current state.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        'check connection
        Dim Hostname As String = ""
        Dim DBport As String = ""
        Dim Dbuser As String = ""
        Dim Dbpassword As String = ""
        Dim DBname As String = ""
        Dim dsHosText As DataSet

        dsHosText = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        If dsHosText.Tables(0).Rows.Count > 0 Then
            'for  Connect  DATABASE 2 MYSQL *********************
            Hostname = dsHosText.Tables(0).Rows(0).Item("HOST")
            Dbuser = dsHosText.Tables(0).Rows(0).Item("USERNAME")
            Dbpassword = dsHosText.Tables(0).Rows(0).Item("PASSWORD")
            DBport = dsHosText.Tables(0).Rows(0).Item("PORT")
            DBname = dsHosText.Tables(0).Rows(0).Item("DATABASENAME")

            ' Every setting is assigned before getDB_Conn_db3 is called below.
            ClsDataAccess3.G_DBIPServer3 = Hostname 'ips
            ClsDataAccess3.G_DBPortServer3 = DBport ' portsever
            ClsDataAccess3.G_DBUserName3 = Dbuser ' userservemysql
            ClsDataAccess3.G_DBPassword3 = Dbpassword
            ClsDataAccess3.G_DBName3 = DBname
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    cmdOnline.Enabled = True
                    ' The timer is stopped in each outcome so the test is not repeated on later
                    ' ticks.
                    Timer1.Enabled = False
                Else
                    cmdOnline.Enabled = False
                    Timer1.Enabled = False
                End If
            Catch ex As Exception
                cmdOnline.Enabled = False
                Timer1.Enabled = False
            End Try
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' Changing Interval has no effect on this tick, and the handler disables the timer at the
        ' end, so the whole body runs once.
        Timer1.Interval = 100
        contest()

        ' Showdata reads only local tables, so the list loads even when the connection test
        ' failed.
        Showdata()

        Timer1.Enabled = False
    End Sub
    Private Sub Showdata()
        Cursor.Current = Cursors.WaitCursor

        ' Anti-join: staged my_ncdscreen rows are matched to m_person by CID, and the LEFT JOIN
        ' with C.PID IS NULL keeps only those with no m_ncdscreen row for the same PID and
        ' DATE_SERV, i.e. not yet saved.
        Dim strCols As String = "B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.DATE_SERV,A.SERVPLACE,A.SMOKE,A.ALCOHOL,A.DMFAMILY,A.HTFAMILY,A.WEIGHT,A.HEIGHT,A.WAIST_CM,A.SBP_1,A.DBP_1,A.SBP_2,A.DBP_2,A.BSLEVEL,A.BSTEST,A.SCREENPLACE"
        Dim strFrom As String = "my_ncdscreen A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_ncdscreen C ON(B.PID = C.PID AND A.DATE_SERV = C.DATE_SERV )"
        Dim strWhere As String = " WHERE C.PID IS NULL"

        Dim ds = ClsBusiness.Lc_Business.SELECT_TABLE(strCols, strFrom, strWhere)
        ' An empty result clears the list here; a non-empty one goes to DisplayData2, which clears
        ' it itself.
        If (ds.Tables(0).Rows.Count > 0) Then
            DisplayData2(ds)
            ' Row count uses "#,##0", so 1234 rows read as 1,234.
            Label17.Text = "จำนวน " + ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds one ListViewItem per row, with subitems in the exact column order set up in the Load
    ''' handler. Coded fields become Thai labels, unknown codes give an empty cell and DBNull gives
    ''' the "not recorded" label. An exception outside the inner Try blocks stops the loop and shows
    ''' an Error002 message.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim dr3 As DataRow
        Dim arr As String() = Nothing
        Dim lvi As ListViewItem
        Dim strCID As String = ""
        Dim strCID2 As String = ""
        Dim strPName2 As String = ""
        Dim strdate As String = ""
        Dim strHosp As String = ""
        Dim strPID As String = ""
        Dim strHospcode As String = ""
        Dim strSCREENPLACE As String = ""
        Dim STR1 As String = ""
        Dim intK As Integer
        Try
            'Display the screening information in the list view
            ListView1.Items.Clear()

            ListView1.BeginUpdate()
            For intK = 0 To ds.Tables(0).Rows.Count - 1
                dr3 = ds.Tables(0).Rows(intK)
                'put the M_table information into the list view by each column
                lvi = ListView1.Items.Add(dr3.Item("PID"))
                If Not IsDBNull(dr3.Item("HN")) Then
                    lvi.SubItems.Add(dr3.Item("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If
                ' Decode failures are caught per row so one bad CID shows an error label instead
                ' of stopping the list.
                If Not IsDBNull(dr3.Item("CID")) Then
                    Try
                        lvi.SubItems.Add(Decode(dr3.Item("CID")))
                        strCID2 = (Decode(dr3.Item("CID")))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        strCID2 = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(dr3.Item("PRENAME")) Then
                    ' Prefix code is turned into its name via SELECT_NAME_PRENAME and placed
                    ' directly before the decoded first name.
                    strPName2 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr3.Item("PRENAME"))
                End If
                Try
                    ' Name is prefix + decoded NAME + space + decoded LNAME; a decode failure,
                    ' including on DBNull, shows an error label in this cell only.
                    lvi.SubItems.Add((strPName2) & (Decode(dr3.Item("NAME"))) & " " & (Decode(dr3.Item("LNAME"))))
                    STR1 = (strPName2) & (Decode(dr3.Item("NAME"))) & " " & (Decode(dr3.Item("LNAME")))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    STR1 = ""
                End Try

                ' Raw DATE_SERV goes into hidden column 4 unchanged, keeping the exact string that
                ' cmdSave_Click matches on.
                lvi.SubItems.Add(dr3.Item("DATE_SERV"))
                If Not IsDBNull(dr3.Item("DATE_SERV")) Then
                    If dr3.Item("DATE_SERV") <> "" Then
                        ' Adds 543 to the four-digit year before parsing in the current culture,
                        ' e.g. "20230115" becomes 2023 + 543 = 2566 and "25660115", then formats
                        ' as "d MMM yyyy".
                        lvi.SubItems.Add(Date.ParseExact(dr3.Item("DATE_SERV").ToString.Substring(0, 4) + 543 & dr3.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvi.SubItems.Add("ไม่มีข้อมูล")
                    End If
                Else
                    lvi.SubItems.Add("")
                End If
                If Not IsDBNull(dr3.Item("SERVPLACE")) Then
                    ' Code 1 means screened inside the unit and 2 outside it; other codes leave
                    ' the cell blank.
                    If dr3.Item("SERVPLACE") = "1" Then
                        lvi.SubItems.Add("ในหน่วยฯ")
                    ElseIf dr3.Item("SERVPLACE") = "2" Then
                        lvi.SubItems.Add("นอกหน่วยฯ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If
                '''SMOKE
                If Not IsDBNull(dr3.Item("SMOKE")) Then
                    ' SMOKE codes 1 to 4 run from non-smoker through rarely and occasionally to
                    ' regular, and 9 is unknown.
                    If dr3.Item("SMOKE") = "1" Then
                        lvi.SubItems.Add("ไม่สูบ")
                    ElseIf dr3.Item("SMOKE") = "2" Then
                        lvi.SubItems.Add("นานๆครั้ง")
                    ElseIf dr3.Item("SMOKE") = "3" Then
                        lvi.SubItems.Add("เป็นครั้งคราว")
                    ElseIf dr3.Item("SMOKE") = "4" Then
                        lvi.SubItems.Add("ประจำ")
                    ElseIf dr3.Item("SMOKE") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr3.Item("ALCOHOL")) Then
                    ' ALCOHOL uses the same five codes and labels as SMOKE, with 1 meaning does
                    ' not drink.
                    If dr3.Item("ALCOHOL") = "1" Then
                        lvi.SubItems.Add("ไม่ดื่ม")
                    ElseIf dr3.Item("ALCOHOL") = "2" Then
                        lvi.SubItems.Add("นานๆครั้ง")
                    ElseIf dr3.Item("ALCOHOL") = "3" Then
                        lvi.SubItems.Add("เป็นครั้งคราว")
                    ElseIf dr3.Item("ALCOHOL") = "4" Then
                        lvi.SubItems.Add("ประจำ")
                    ElseIf dr3.Item("ALCOHOL") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                ''DMFAMILY
                If Not IsDBNull(dr3.Item("DMFAMILY")) Then
                    ' Family-history codes: 1 yes, 2 no, 9 unknown; HTFAMILY below uses the same
                    ' mapping.
                    If dr3.Item("DMFAMILY") = "1" Then
                        lvi.SubItems.Add("มี")
                    ElseIf dr3.Item("DMFAMILY") = "2" Then
                        lvi.SubItems.Add("ไม่มี")
                    ElseIf dr3.Item("DMFAMILY") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr3.Item("HTFAMILY")) Then
                    If dr3.Item("HTFAMILY") = "1" Then
                        lvi.SubItems.Add("มี")
                    ElseIf dr3.Item("HTFAMILY") = "2" Then
                        lvi.SubItems.Add("ไม่มี")
                    ElseIf dr3.Item("HTFAMILY") = "9" Then
                        lvi.SubItems.Add("ไม่ทราบ")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr3.Item("WEIGHT")) Then
                    lvi.SubItems.Add(dr3.Item("WEIGHT"))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr3.Item("HEIGHT")) Then
                    lvi.SubItems.Add(dr3.Item("HEIGHT"))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr3.Item("WAIST_CM")) Then
                    lvi.SubItems.Add(dr3.Item("WAIST_CM"))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                ' Blood pressure is shown only when both parts exist, joined as
                ' systolic/diastolic, e.g. 120 and 80 give "120/80"; one missing part shows "not
                ' recorded".
                If Not IsDBNull(dr3.Item("SBP_1")) And Not IsDBNull(dr3.Item("DBP_1")) Then
                    lvi.SubItems.Add(dr3.Item("SBP_1") & "/" & dr3.Item("DBP_1"))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr3.Item("SBP_2")) And Not IsDBNull(dr3.Item("DBP_2")) Then
                    lvi.SubItems.Add(dr3.Item("SBP_2") & "/" & dr3.Item("DBP_2"))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr3.Item("BSLEVEL")) Then
                    lvi.SubItems.Add(dr3.Item("BSLEVEL"))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr3.Item("BSTEST")) Then
                    ' BSTEST codes 1 to 4 map to FPG, PG, CFPG and CPG.
                    If dr3.Item("BSTEST") = "1" Then
                        lvi.SubItems.Add("FPG")
                    ElseIf dr3.Item("BSTEST") = "2" Then
                        lvi.SubItems.Add("PG")
                    ElseIf dr3.Item("BSTEST") = "3" Then
                        lvi.SubItems.Add("CFPG")
                    ElseIf dr3.Item("BSTEST") = "4" Then
                        lvi.SubItems.Add("CPG")
                    Else
                        lvi.SubItems.Add("")
                    End If
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                End If

                If Not IsDBNull(dr3.Item("SCREENPLACE")) Then
                    ' Visible cell shows code plus the name from SELECT_NAME_HOSPITAL; the next
                    ' subitem keeps the bare code at index 19 for saving.
                    lvi.SubItems.Add(dr3.Item("SCREENPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr3.Item("SCREENPLACE")))
                    lvi.SubItems.Add(dr3.Item("SCREENPLACE"))
                Else
                    lvi.SubItems.Add("ไม่บันทึก")
                    lvi.SubItems.Add("")
                End If
                ' Raw, still-encoded CID goes into hidden column 20.
                lvi.SubItems.Add(dr3.Item("CID"))
                ' Items are added in order, so even indexes get the shaded background and rows
                ' alternate.
                If (lvi.Index Mod 2 = 0) Then
                    lvi.BackColor = Color.MintCream
                End If

            Next
            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message + strHospcode + strPID, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim ds2 As DataSet


        ' Answering No leaves before any database access and keeps cmdSave enabled.
        If MessageBox.Show("คุณต้องการบันทึกความครอบคลุมใช่หรือไม่?", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If

        ' Finds the staged row by the clicked row's date, re-encoded CID and screening place, all
        ' escaped with SqlText. If nothing matches, nothing is inserted.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.DATE_SERV,A.SERVPLACE,A.SMOKE,A.ALCOHOL,A.DMFAMILY,A.HTFAMILY,A.WEIGHT,A.HEIGHT,A.WAIST_CM,A.SBP_1,A.DBP_1,A.SBP_2,A.DBP_2,A.BSLEVEL,A.BSTEST,A.SCREENPLACE", "my_ncdscreen A ", " WHERE DATE_SERV = '" & SqlText(tmpDateserv) & "' AND CID = '" & SqlText(Encode(tmpCID)) & "' AND SCREENPLACE = '" & SqlText(tmpHospserv) & "'")
        If ds2.Tables(0).Rows.Count > 0 Then
            Dim HisDate As String
            Dim SERVPLACE As String
            Dim SMOKE As String
            Dim ALCOHOL As String
            Dim DMFAMILY As String
            Dim HTFAMILY As String
            Dim WEIGHT As String
            Dim HEIGHT As String
            Dim WAIST_CM As String
            Dim SBP_1 As String
            Dim DBP_1 As String
            Dim SBP_2 As String
            Dim DBP_2 As String
            Dim BSLEVEL As String
            Dim BSTEST As String
            Dim SCREENPLACE As String
            Dim D_UPDATE As String
            Dim PROVIDER As String

            ' Values come from the first matching row only; each is converted to String directly.
            HisDate = ds2.Tables(0).Rows(0).Item("DATE_SERV")
            SERVPLACE = ds2.Tables(0).Rows(0).Item("SERVPLACE")
            SMOKE = ds2.Tables(0).Rows(0).Item("SMOKE")
            ALCOHOL = ds2.Tables(0).Rows(0).Item("ALCOHOL")
            DMFAMILY = ds2.Tables(0).Rows(0).Item("DMFAMILY")
            HTFAMILY = ds2.Tables(0).Rows(0).Item("HTFAMILY")
            WEIGHT = ds2.Tables(0).Rows(0).Item("WEIGHT")
            HEIGHT = ds2.Tables(0).Rows(0).Item("HEIGHT")
            WAIST_CM = ds2.Tables(0).Rows(0).Item("WAIST_CM")
            SBP_1 = ds2.Tables(0).Rows(0).Item("SBP_1")
            DBP_1 = ds2.Tables(0).Rows(0).Item("DBP_1")
            SBP_2 = ds2.Tables(0).Rows(0).Item("SBP_2")
            DBP_2 = ds2.Tables(0).Rows(0).Item("DBP_2")
            BSLEVEL = ds2.Tables(0).Rows(0).Item("BSLEVEL")
            BSTEST = ds2.Tables(0).Rows(0).Item("BSTEST")
            SCREENPLACE = ds2.Tables(0).Rows(0).Item("SCREENPLACE")
            ' Takes MySQL_Sysdate as text, subtracts 543 from its first four characters and
            ' appends the next ten characters, e.g. a string starting "2566" gives a year of 2023.
            D_UPDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            PROVIDER = ""
            ' Inserts under the local vHcode with the selected PID, blank SEQ and PROVIDER,
            ' vUSERID as USER_REC and STATUS_AF '2'. The refresh then drops this row because the
            ' anti-join finds a matching PID and DATE_SERV.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_ncdscreen (HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & SqlText(tmpPID) & "','','" & SqlText(HisDate) & "','" & SqlText(SERVPLACE) & "','" & SqlText(SMOKE) & "','" & SqlText(ALCOHOL) & "','" & SqlText(DMFAMILY) & "','" & SqlText(HTFAMILY) & "','" & SqlText(WEIGHT) & "','" & SqlText(HEIGHT) & "','" & SqlText(WAIST_CM) & "','" & SqlText(SBP_1) & "','" & SqlText(DBP_1) & "','" & SqlText(SBP_2) & "','" & SqlText(DBP_2) & "','" & SqlText(BSLEVEL) & "','" & SqlText(BSTEST) & "','" & SqlText(SCREENPLACE) & "','','" & D_UPDATE & "','" & vUSERID & "','2'")
            Showdata()
        End If

        ' Disabled after every attempt, so another row click is needed before saving again.
        cmdSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies the keys from each selected item, so the last one wins. With no selection the loop
    ''' does nothing and the fields keep their old values, yet Save is still enabled.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        Dim intR As Integer
        Dim lvi As ListViewItem
        For intR = 0 To ListView1.SelectedItems.Count - 1
            lvi = ListView1.SelectedItems(intR)
            tmpDateserv = lvi.SubItems(4).Text
            tmpHospserv = lvi.SubItems(19).Text
            tmpCID = lvi.SubItems(2).Text
            tmpPID = lvi.SubItems(0).Text
        Next

        cmdSave.Enabled = True
    End Sub
    Private Sub cmdOnline_Click(sender As System.Object, e As System.EventArgs) Handles cmdOnline.Click
        Cursor.Current = Cursors.WaitCursor

        ' Gets records from other units within the picker range where the recording unit is also
        ' SCREENPLACE and the CID is a local person with TYPEAREA 1, 3 or 5 and DISCHARGE '9'.
        ' Picker years drop by 543 before comparison, e.g. "25660115" becomes 20230115, compared
        ' unquoted.
        Dim ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE", " m_ncdscreen A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE  A.HOSPCODE <> '" & vHcode & "' AND (DATE_SERV >= " & (DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & (DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND A.HOSPCODE = SCREENPLACE AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' )  AND DISCHARGE = '9' ) ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Truncation happens only when rows came back, so an empty result leaves the previous
            ' staging data in place.
            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_ncdscreen")
            Dim intR As Integer
            For intR = 0 To ds.Tables(0).Rows.Count - 1
                ' Each column is copied with SqlText escaping, and CID is stored exactly as
                ' received.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_ncdscreen (CID,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE)", "'" & SqlText(ds.Tables(0).Rows(intR).Item("CID")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("DATE_SERV")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("SERVPLACE")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("SMOKE")) & "'," & "'" & SqlText(ds.Tables(0).Rows(intR).Item("ALCOHOL")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("DMFAMILY")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("HTFAMILY")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("WEIGHT")) & "'," & "'" & SqlText(ds.Tables(0).Rows(intR).Item("HEIGHT")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("WAIST_CM")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("SBP_1")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("DBP_1")) & "'," & "'" & SqlText(ds.Tables(0).Rows(intR).Item("SBP_2")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("DBP_2")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("BSLEVEL")) & "','" & SqlText(ds.Tables(0).Rows(intR).Item("BSTEST")) & "'," & "'" & SqlText(ds.Tables(0).Rows(intR).Item("SCREENPLACE")) & "'")

            Next
            ' Showdata resets the cursor, so only the empty branch needs its own reset.
            Showdata()
        Else
            ' Cursor is reset before the warning so it does not stay busy while the message box is
            ' open.
            Cursor.Current = Cursors.Default
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing or DBNull; otherwise doubles backslashes and single quotes for use
    ''' inside quoted SQL, e.g. O'Neil\a becomes O''Neil\\a.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return value.ToString().Replace("\", "\\").Replace("'", "''")
    End Function

End Class
