''' <summary>
''' Imports a patient's antenatal visits recorded at other facilities and lets the user copy chosen
''' ones into the local m_anc table. On load, a one-shot timer first runs contest. contest connects
''' to a second database configured in l_config_mypcu_pro and copies matching visits for the
''' patient's CID into the local my_anc table. ShowData then lists the my_anc visits of pregnancy
''' sGRAVIDA that have no m_anc counterpart. cmdAncOther_Click inserts the ticked rows into m_anc,
''' and Cal_GA then recomputes gestational weeks from the LMP and reassigns visit numbers from the
''' l_ancno week bands. State is shared through module-level values such as pPID, sGRAVIDA, vHcode
''' and vPROVIDER_ID.
''' </summary>
Public Class frmANCotherPid
    Private Sub frmANCotherPid_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Column order fixes the sub-item indexes used elsewhere: 0 ROWID, 1 raw DATE_SERV, 2
        ' display date, 3 gravida, 4 result label, 5 raw ANCRESULT, 6 place label, 7 raw place
        ' code. The zero-width columns hide the raw values that cmdAncOther_Click reads back.
        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("ครรภ์ที่", 100, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("ANCRESULT", 0, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Work is started from the timer rather than here, so the form can show before the remote
        ' query runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Call contest()
        Call ShowData()
        ' Disabling the timer after one tick makes the load run once. contest must finish before
        ' ShowData so the list includes the rows it just copied into my_anc.
        Timer1.Enabled = False
    End Sub
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor

        Dim strHostN As String = ""
        Dim strUsernameN As String = ""
        Dim strPasswordN As String = ""
        Dim strPortN As String = ""
        Dim strDatabaseN As String = ""

        ' Nothing happens unless config row '01' exists.
        Dim dsMycon As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If dsMycon.Tables(0).Rows.Count > 0 Then
            strHostN = dsMycon.Tables(0).Rows(0).Item("HOST")
            strUsernameN = dsMycon.Tables(0).Rows(0).Item("USERNAME")
            strPasswordN = dsMycon.Tables(0).Rows(0).Item("PASSWORD")
            strPortN = dsMycon.Tables(0).Rows(0).Item("PORT")
            strDatabaseN = dsMycon.Tables(0).Rows(0).Item("DATABASENAME")

            ' These connection settings must be assigned before getDB_Conn_db3 opens the
            ' connection that ClsBusiness3 queries use.
            ClsDataAccess3.G_DBIPServer3 = strHostN
            ClsDataAccess3.G_DBPortServer3 = strPortN
            ClsDataAccess3.G_DBUserName3 = strUsernameN
            ClsDataAccess3.G_DBPassword3 = strPasswordN
            ClsDataAccess3.G_DBName3 = strDatabaseN

            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                    Dim strCID As String = ""
                    ' The CID is looked up locally by PID because the second database is searched
                    ' by CID.
                    Dim dsCID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", " m_person ", " WHERE PID = '" & pPID & "'")
                    If dsCID.Tables(0).Rows.Count > 0 Then
                        strCID = dsCID.Tables(0).Rows(0).Item("CID")
                    End If

                    ' Runs on the second database. It keeps visits whose HOSPCODE differs from
                    ' vHcode and equals ANCPLACE, for persons registered there at vHcode with
                    ' TYPEAREA 1, 3 or 5 and DISCHARGE '9', newest first.
                    Dim dsData As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,DATE_SERV,GRAVIDA,ANCPLACE,ANCRESULT", "m_anc A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE B.CID = '" & SqlText(strCID) & "' AND A.HOSPCODE <> '" & vHcode & "' AND A.HOSPCODE = ANCPLACE AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' )  AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")
                    If dsData.Tables(0).Rows.Count > 0 Then
                        For i As Integer = 0 To dsData.Tables(0).Rows.Count - 1
                            ' CID, GRAVIDA and DATE_SERV together identify a my_anc row, so
                            ' repeated loads insert only visits not already there. Any exception
                            ' in this block is swallowed, leaving my_anc as it was.
                            Dim dmMyANC As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", " my_anc ", " WHERE CID = '" & SqlText(dsData.Tables(0).Rows(i).Item("CID")) & "' AND GRAVIDA = '" & SqlText(dsData.Tables(0).Rows(i).Item("GRAVIDA")) & "' AND DATE_SERV = '" & SqlText(dsData.Tables(0).Rows(i).Item("DATE_SERV")) & "'")
                            If dmMyANC.Tables(0).Rows.Count = 0 Then
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_anc (CID,DATE_SERV,GRAVIDA,ANCPLACE,ANCRESULT)", "'" & SqlText(dsData.Tables(0).Rows(i).Item("CID")) & "','" & SqlText(dsData.Tables(0).Rows(i).Item("DATE_SERV")) & "','" & SqlText(dsData.Tables(0).Rows(i).Item("GRAVIDA")) & "','" & SqlText(dsData.Tables(0).Rows(i).Item("ANCPLACE")) & "','" & SqlText(dsData.Tables(0).Rows(i).Item("ANCRESULT")) & "'")
                            End If
                        Next
                    End If
                End If

            Catch ex As Exception

            End Try
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns an empty string for Nothing or DBNull; otherwise it escapes the text with
    ''' MySqlHelper.EscapeString for use inside single-quoted SQL literals.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function
    Private Sub ShowData()
        ' The left join plus the IFNULL test keeps only my_anc visits with no m_anc row matching
        ' on PID, GRAVIDA, DATE_SERV and ANCPLACE, so visits already imported drop out of the
        ' list. Rows are listed oldest first.
        Dim dsHISTORY As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.ROWID,A.DATE_SERV,A.GRAVIDA,A.ANCRESULT,A.ANCPLACE,C.ROWID", "my_anc A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_anc C ON(B.PID = C.PID AND A.GRAVIDA = C.GRAVIDA AND A.DATE_SERV = C.DATE_SERV AND A.ANCPLACE = C.ANCPLACE)  ", " WHERE B.PID = '" & pPID & "' AND A.GRAVIDA = '" & sGRAVIDA & "' AND IFNULL(C.ROWID,'') = '' ORDER BY A.DATE_SERV ")
        If dsHISTORY.Tables(0).Rows.Count > 0 Then
            DisplayData(dsHISTORY)
        Else
            ' With no rows, the list is still cleared so that stale items disappear.
            ListView1.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim dateVal() As String = Nothing

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim Itm As ListViewItem
            Dim sDATE As String = ""
            Dim sTYPE As String = ""

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)

                Itm = ListView1.Items.Add(dr("ROWID"))

                If dr("DATE_SERV") <> "" Then
                    Itm.SubItems.Add(dr("DATE_SERV"))
                    ' Adds 543 to the four-digit year before parsing with the current culture. For
                    ' example, 20240315 becomes 25670315, which gives the intended date only when
                    ' that culture counts years 543 ahead, as the Thai Buddhist calendar does.
                    Itm.SubItems.Add(Date.ParseExact(((dr("DATE_SERV")).ToString.Substring(0, 4) + 543) & (dr("DATE_SERV")).ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    Itm.SubItems.Add("")
                    Itm.SubItems.Add("")
                End If

                Itm.SubItems.Add(dr("GRAVIDA"))
                ' Code 1 shows a normal label, code 2 an abnormal label, and any other value an
                ' unknown label; the raw code goes into the hidden column.
                If dr("ANCRESULT") = "1" Then
                    Itm.SubItems.Add("ปกติ")
                ElseIf dr("ANCRESULT") = "2" Then
                    Itm.SubItems.Add("ผิดปกติ")
                Else
                    Itm.SubItems.Add("ไม่ทราบ")
                End If
                Itm.SubItems.Add(dr("ANCRESULT"))
                If IsDBNull(dr("ANCPLACE")) = False Then
                    ' The visible column shows "code : hospital name", while the bare code goes
                    ' into hidden column 7 for saving.
                    Itm.SubItems.Add(dr("ANCPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("ANCPLACE")))
                    Itm.SubItems.Add(dr("ANCPLACE"))
                Else
                    Itm.SubItems.Add("")
                    Itm.SubItems.Add("")
                End If


                ' Even-indexed rows get a tinted background to stripe the list.
                If Itm.Index Mod 2 = 0 Then Itm.BackColor = Color.MintCream
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        ' Each selected item overwrites the previous values, so the last one wins. The values
        ' taken are the ROWID text, the result label and the place label, not the raw codes.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim Lvi As ListViewItem = ListView1.SelectedItems(i)
            epDATE = Lvi.SubItems(0).Text
            epTYPE = Lvi.SubItems(4).Text
            epPLACE = Lvi.SubItems(6).Text
        Next
    End Sub

    Private Sub cmdAncOther_Click(sender As System.Object, e As System.EventArgs) Handles cmdAncOther.Click
        ' Saving requires a provider ID, because it is written into each inserted row.
        If vPROVIDER_ID = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากไม่ใช่ผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Subtracts 543 from the leading four characters of MySQL_Sysdate and appends the next
        ' ten, reversing the +543 shift used for display, to build the D_UPDATE stamp.
        Dim sDateUp As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        For Each Lvi As ListViewItem In ListView1.Items
            If Lvi.Checked = True Then
                Dim sDATE As String = ""
                Dim sGA As String = ""
                Dim sPLACE As String = ""
                Dim sTYPE As String = ""

                ' Reads the hidden raw columns, so the stored values are the original codes and
                ' not the display labels.
                sDATE = SqlText(Lvi.SubItems(1).Text)
                sTYPE = SqlText(Lvi.SubItems(5).Text)
                sPLACE = SqlText(Lvi.SubItems(7).Text)
                sGA = Lvi.SubItems(3).Text

                ' Rows with STATUS_AF '8' are ignored here, so a visit that exists only with that
                ' status is inserted again.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_anc ", " WHERE PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND DATE_SERV = '" & sDATE & "' AND ANCPLACE = '" & sPLACE & "' AND STATUS_AF <> '8'")
                If ds.Tables(0).Rows.Count = 0 Then
                    ' GA is left empty and STATUS_AF is set to '2'; Cal_GA then fills GA for every
                    ' STATUS_AF '2' row of this pregnancy.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_anc (HOSPCODE,PID,DATE_SERV,GA,GRAVIDA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & pPID & "','" & sDATE & "','','" & sGRAVIDA & "','" & sTYPE & "','" & sPLACE & "','" & vPROVIDER_ID & "','" & sDateUp & "','" & vUSERID & "','2'")
                End If
            End If
        Next

        ' Cal_GA and the success message run even when no row was ticked.
        Call Cal_GA()

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub Cal_GA()
        Dim [CDATE] As String = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim LMP As String = ""
        ' Only the first matching row's LMP is used; with no row, LMP stays empty.
        Dim dsLMP As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LMP", "m_prenatal", "WHERE PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND STATUS_AF <> '8' ")
        If dsLMP.Tables(0).Rows.Count > 0 Then
            Dim edSDATE As Date
            edSDATE = Date.ParseExact((dsLMP.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4) + 543) & (dsLMP.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            LMP = edSDATE.ToString("dd/MM/yyyy")
        End If

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_anc", "WHERE PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND STATUS_AF = '2' ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim D_DATE As String
                Dim ROWID As Object

                Dim strDATE As String
                Dim Edate_End As Date
                Dim _TimeSpan As TimeSpan
                Dim myDateDifference As DateTime
                Dim GA_WEEK As String

                Dim DATE_START As Date
                Dim DATE_END As Date

                DATE_START = Date.ParseExact(LMP, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)
                ROWID = ds.Tables(0).Rows(i).Item("ROWID")
                ' DATE_SERV gets the same +543 year shift as in DisplayData before parsing as
                ' yyyyMMdd.
                strDATE = ((ds.Tables(0).Rows(i).Item("DATE_SERV")).ToString.Substring(0, 4) + 543) & (ds.Tables(0).Rows(i).Item("DATE_SERV")).ToString.Substring(4, 4)
                Edate_End = Date.ParseExact(strDATE, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                D_DATE = Edate_End.ToString("dd/MM/yyyy")

                DATE_END = Date.ParseExact(D_DATE, "dd/MM/yyyy", System.Globalization.CultureInfo.CurrentCulture)

                _TimeSpan = DATE_END - DATE_START
                ' Builds a DateTime from the span's ticks and takes DayOfYear minus 1 as the day
                ' count, which holds for spans under 365 days. For example, an LMP of 1 Jan and a
                ' visit on 5 Mar 2024 give 64 days, DayOfYear 65, and (65-1)\7 = 9 weeks.
                myDateDifference = New DateTime(_TimeSpan.Ticks)
                GA_WEEK = ((myDateDifference.DayOfYear - 1) \ 7).ToString("0")

                Dim strNAME As String
                strNAME = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
                Try
                    ' A failed GA update for one row is ignored, and the loop moves on to the next
                    ' row.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", " GA = '" & GA_WEEK & "',D_UPDATE = '" & [CDATE] & "'", "ROWID = '" & ROWID & "'")
                Catch ex As Exception

                End Try
            Next

            'Update Anc No
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "ANCNO = '',D_UPDATE = '" & [CDATE] & "'", " PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND STATUS_AF <> '8'")

            ' ANCNO has just been blanked for every non-'8' visit of this pregnancy, so a visit
            ' whose GA falls in no band stays blank.
            Dim dsANCNO As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_ancno", " ORDER BY ANCNO ")
            If dsANCNO.Tables(0).Rows.Count > 0 Then
                Dim sANCNO As String
                Dim sWEEK_START As String
                Dim sWEEK_END As String
                For i As Integer = 0 To dsANCNO.Tables(0).Rows.Count - 1
                    sANCNO = dsANCNO.Tables(0).Rows(i).Item("ANCNO")
                    sWEEK_START = dsANCNO.Tables(0).Rows(i).Item("WEEK_START")
                    sWEEK_END = dsANCNO.Tables(0).Rows(i).Item("WEEK_END")

                    ' GA+0 makes MySQL compare GA as a number, with an empty GA counted as 0, and
                    ' both bounds are inclusive. For example, with a band of 12 to 20, a visit at
                    ' GA 15 gets that band's ANCNO. Where bands overlap, the band later in ANCNO
                    ' order wins.
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "ANCNO = '" & sANCNO & "'", " (GA+0 >= " & sWEEK_START & " AND GA+0 <= " & sWEEK_END & ") AND PID = '" & pPID & "' AND GRAVIDA = '" & sGRAVIDA & "' AND STATUS_AF <> '8'")
                Next
            End If

        End If
    End Sub
End Class
