''' <summary>
''' Lists newborn-care visits for the current person whose BCPLACE differs from ModVariable.vHcode,
''' read from a second database, and lets a provider copy checked visits into the local
''' m_newborncare table. Loading the form builds the columns and starts Timer1, whose tick runs
''' contest once: it loads connection settings into ClsDataAccess3, connects, and calls
''' SearchPostNatal, which fills the list through DisplayData. DisplayData keeps raw row values in
''' hidden columns that cmdAncOther_Click reads back by sub-item index, so column order and those
''' indices must change together.
''' </summary>
Public Class frmNewborncareOther

    Private Sub frmNewborncareOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.ListView1

            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("วันที่คลอด", 120, HorizontalAlignment.Center)
            .Columns.Add("วันที่เยี่ยม", 120, HorizontalAlignment.Center)
            .Columns.Add("จำนวนวัน", 60, HorizontalAlignment.Right)
            .Columns.Add("ผลการเยี่ยม", 60, HorizontalAlignment.Center)
            ' A width of 0 hides a column; the five hidden columns from PPCARE on carry raw values
            ' that cmdAncOther_Click reads as sub-items 7 to 11.
            .Columns.Add("ผู้เยี่ยม/ผู้บันทึก", 0, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการ", 150, HorizontalAlignment.Left)
            .Columns.Add("PPCARE", 0, HorizontalAlignment.Center)
            .Columns.Add("PPRESULT", 0, HorizontalAlignment.Left)
            .Columns.Add("PPPLACE", 0, HorizontalAlignment.Left)
            .Columns.Add("BDATE", 0, HorizontalAlignment.Left)
            .Columns.Add("GRAVIDA", 0, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Loading is left to the timer tick so the form is shown before the query runs.
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        contest()
        ' Disabling after the first tick makes the search run only once per form load.
        Me.Timer1.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub contest()
        Dim Dset As DataSet
        Dim db_host As String = ""
        Dim db_user As String = ""
        Dim db_pass As String = ""
        Dim db_port As String = ""
        Dim db_dbname As String = ""

        ' Connection settings come from the local database; with no ROWID '01' row nothing is
        ' loaded and the list and count label stay as they are.
        Dset = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If Dset.Tables(0).Rows.Count > 0 Then
            db_host = Dset.Tables(0).Rows(0).Item("HOST")
            db_user = Dset.Tables(0).Rows(0).Item("USERNAME")
            db_pass = Dset.Tables(0).Rows(0).Item("PASSWORD")
            db_port = Dset.Tables(0).Rows(0).Item("PORT")
            db_dbname = Dset.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = db_host
            ClsDataAccess3.G_DBPortServer3 = db_port
            ClsDataAccess3.G_DBUserName3 = db_user
            ClsDataAccess3.G_DBPassword3 = db_pass
            ClsDataAccess3.G_DBName3 = db_dbname

            ' Any exception while connecting or searching is swallowed, leaving the list empty
            ' with no message.
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 Then
                    SearchPostNatal()
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Doubles backslashes and single quotes for use inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function
    Private Sub SearchPostNatal()
        Dim Dset As DataSet
        ' Runs only after getDB_Conn_db3 returned True; CID is matched in its ModEnCrypt.Encode
        ' form, rows with BCPLACE equal to vHcode are excluded, and the newest BCARE comes first.
        Dset = ClsBusiness3.Lc_Business3.SELECT_TABLE("*",
                                                      "m_newborncare a JOIN m_person b ON(a.PID " &
                                                      "= b.PID AND a.HOSPCODE = b.HOSPCODE) ",
                                                        " WHERE CID = '" & SqlText(ModEnCrypt.Encode(ModVariable.vCID)) &
                                                        "' AND BCPLACE <> '" & SqlText(ModVariable.vHcode) & "' ORDER BY " &
                                                        "BCARE DESC ")
        If Dset.Tables(0).Rows.Count > 0 Then
            DisplayData(Dset)
            ' The "#,##0" format groups thousands, so 1234 rows show as "1,234".
            Label51.Text = "จำนวน " & Dset.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label51.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the list from the first table, one item per row, adding sub-items in the same order
    ''' as the columns built on load; any exception shows a message box and stops filling.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ListArray() As String = Nothing
        Dim dr As DataRow = Nothing, i As Integer, LV As System.Windows.Forms.ListViewItem
        Dim CID As String = "", CPID As String = "", pSTATUS As String = ""
        Dim Days2 As String
        Dim tmp_dt1, tmp_dt2 As String
        Dim d1, d2 As Date
        Dim TimeSpan As System.TimeSpan
        Dim OutputDate As DateTime
        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The item text is ROWID and sits under the narrow first column, so sub-item 1 is
                ' the first visible date.
                LV = Me.ListView1.Items.Add(dr("ROWID"))

                If dr("BDATE") <> "" Then
                    ' The stored yyyyMMdd year is raised by 543 before parsing with the current
                    ' culture, e.g. "20230115" becomes "25660115"; the shown date therefore
                    ' depends on that culture's calendar.
                    LV.SubItems.Add(Date.ParseExact((CType(dr("BDATE").ToString.Substring(0, 4), Double) + 543) &
                        dr("BDATE").ToString.Substring(4, 4), "yyyyMMdd",
                        System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    LV.SubItems.Add("")
                End If
                If dr("BCARE") <> "" Then
                    LV.SubItems.Add(Date.ParseExact((CType(dr("BCARE").ToString.Substring(0, 4), Double) + 543) &
                    dr("BCARE").ToString.Substring(4, 4), "yyyyMMdd",
                    System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    LV.SubItems.Add("")
                End If

                If dr("PPCARE") <> "" Then
                    Try
                        ' Both dates get the same +543 shift so their difference is unchanged; a
                        ' bad or short date string lands in the catch and shows "-".
                        tmp_dt1 = (CType(dr("BDATE").ToString.Substring(0, 4), Double) + 543) &
                    dr("BDATE").ToString.Substring(4, 4)
                        tmp_dt2 = (CType(dr("PPCARE").ToString.Substring(0, 4), Double) + 543) &
                    dr("PPCARE").ToString.Substring(4, 4)

                        d1 = Date.ParseExact(tmp_dt1, "yyyyMMdd",
                                   System.Globalization.CultureInfo.CurrentCulture)
                        d2 = Date.ParseExact(tmp_dt2, "yyyyMMdd",
                                    System.Globalization.CultureInfo.CurrentCulture)

                        TimeSpan = d2 - d1
                        ' The span becomes a date counted from 1 January of year 1, so DayOfYear
                        ' minus one gives the days, e.g. 7 days gives 8 January and 8 - 1 = 7; a
                        ' PPCARE before BDATE gives negative ticks, which DateTime rejects, so "-"
                        ' is shown.
                        OutputDate = New DateTime(TimeSpan.Ticks)
                        Days2 = (OutputDate.DayOfYear - 1)
                    Catch ex As Exception
                        Days2 = "-"
                    End Try

                    LV.SubItems.Add(Days2)
                Else
                    LV.SubItems.Add("")
                    Days2 = ""
                End If

                If dr("BCARERESULT") <> "" Then
                    Select Case dr("BCARERESULT")
                        Case "1"    '1 ปกติ 2 ผิดปกติ 9 ไม่ทราบ
                            LV.SubItems.Add("ปกติ")
                        Case "2"
                            LV.SubItems.Add("ผิดปกติ")
                        Case "9"
                            LV.SubItems.Add("ไม่ทราบ")
                    End Select
                Else
                    LV.SubItems.Add("")
                End If

                If Not IsDBNull(dr("PROVIDER")) Then
                    LV.SubItems.Add(dr("PROVIDER"))
                Else
                    LV.SubItems.Add("")
                End If

                If Not IsDBNull(dr("BCPLACE")) Then
                    ' The unit name is looked up through ClsBusiness with one call per row.
                    LV.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CType(dr("BCPLACE"), String)))
                Else
                    LV.SubItems.Add("")
                End If

                ' These raw values fill the hidden columns; sub-item 8 holds BCARERESULT and 11
                ' holds GRAVIDA despite the column headings.
                LV.SubItems.Add(dr("BCARE"))
                LV.SubItems.Add(dr("BCARERESULT"))
                LV.SubItems.Add(dr("BCPLACE"))
                LV.SubItems.Add(dr("BDATE"))
                LV.SubItems.Add(dr("GRAVIDA"))

                ' Even-indexed rows are tinted to band the list.
                If LV.Index Mod 2 = 0 Then LV.BackColor = Color.AliceBlue
            Next
            Me.ListView1.EndUpdate()
        Catch expt As Exception
            MessageBox.Show(expt.Message, "Error002 CID-" & CID, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdAncOther_Click(sender As Object, e As EventArgs) Handles cmdAncOther.Click
        Dim l As ListViewItem
        Dim RsChk As DataSet, ENTRYDATE As String

        ' Only a user with a provider ID may save; others are warned and nothing is written.
        If vPROVIDER_ID = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากไม่ใช่ผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Takes the first four characters of MySQL_Sysdate as a year, lowers it by 543 and appends
        ' the next ten characters; the function is called twice.
        ENTRYDATE = ((CType(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4), Double) - 543)) &
    ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
        Dim CHKPP As String = "", PID As String = "", BDATE As String = "", BCDATE As String = "", BPLACE As String = ""
        For Each l In ListView1.Items
            If l.Checked = True Then
                PID = "" : BDATE = "" : BCDATE = "" : BPLACE = "" : CHKPP = ""

                ' Values are read by fixed index: 7 is BCARE, 8 BCARERESULT, 9 BCPLACE, 10 BDATE
                ' and 11 GRAVIDA, stored in CHKPP, BCDATE, BPLACE, BDATE and PID.
                CHKPP = l.SubItems(7).Text
                BCDATE = l.SubItems(8).Text
                BPLACE = l.SubItems(9).Text
                BDATE = l.SubItems(10).Text
                PID = l.SubItems(11).Text

                ' A visit counts as already saved when a row with the same CID, care date and
                ' place exists whose STATUS_AF is not '8'.
                RsChk = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_newborncare ",
                                                    " WHERE CID = '" & SqlText(ModVariable.vCID) & "' AND BCCARE = '" & SqlText(CHKPP) & "' AND BCPLACE = '" & SqlText(BPLACE) & "' AND STATUS_AF <> '8'")
                If RsChk.Tables(0).Rows.Count = 0 Then
                    ' The PID and BCDATE variables go into GRAVIDA and BCARERESULT, matching what
                    ' the hidden columns hold; the row takes the local HOSPCODE, ModVariable.pPID
                    ' and STATUS_AF '2'.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborncare (HOSPCODE,PID,BDATE,BCARE," &
                                 "GRAVIDA,BCARERESULT,BCPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)",
                            "'" & SqlText(ModVariable.vHcode) & "','" & SqlText(ModVariable.pPID) & "','" & SqlText(BDATE) & "','" & SqlText(CHKPP) & "','" & SqlText(PID) & "','" & SqlText(BCDATE) & "','" & SqlText(BPLACE) & "','" & SqlText(vPROVIDER_ID) & "','" & SqlText(ENTRYDATE) & "','" & SqlText(ModVariable.vUSERID) & "','2'")
                End If

            End If
        Next
        ' The success message appears even when no item was checked or every checked visit was
        ' skipped as a duplicate.
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK,
                        MessageBoxIcon.Information)
    End Sub


End Class
