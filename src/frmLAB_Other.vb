' Shows a patient's lab follow-up results recorded at other facilities and can copy some of them
' into the local m_lab table. On load the list columns are built and a one-shot timer calls
' ShowData. ShowData chooses a remote connection from config row 01 or 02, stores it in
' ClsDataAccess3's shared settings and fills the form-level ds3. DisplayData then lists only those
' ds3 rows that have no matching local m_labfu record, looking up names, units and places through
' ClsBusiness. cmdSave later walks every row of ds3, so it acts on whatever the last successful
' query returned.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Public Class frmLAB_Other

    Private Sub frmLAB_Other_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Columns of width 0 are hidden but keep raw values next to their formatted forms: the
        ' item text holds ROWID, subitem 1 the raw DATE_SERV and subitem 4 the raw LABRESULT.
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("การตรวจ", 350, HorizontalAlignment.Left)
            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("สถานที่ตรวจ", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True
        ' Loading is deferred to the timer so the form can be shown before the remote query runs.
        Me.Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled at the end of this handler, so each Load triggers ShowData exactly
        ' once.
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    Private Sub ShowData()
        Dim CID As String = ModEnCrypt.Encode(ModVariable.vCID)
        Dim dsConfig As DataSet
        Dim HOST As String = ""
        Dim USERNAME As String = ""
        Dim PASSWORD As String = ""
        Dim PORT As String = ""
        Dim DB As String = ""

        ListView1.Items.Clear()
        Label4.Text = ""

        ' RadioButton7 selects config row '01' and anything else selects row '02'; apart from that
        ' the two branches run the same steps.
        If RadioButton7.Checked = True Then
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
            ' When the config row is missing, no query runs, the list stays cleared, Label4 stays
            ' empty and ds3 keeps its previous contents.
            If dsConfig.Tables(0).Rows.Count > 0 Then
                HOST = dsConfig.Tables(0).Rows(0)("HOST")
                USERNAME = dsConfig.Tables(0).Rows(0)("USERNAME")
                PASSWORD = dsConfig.Tables(0).Rows(0)("PASSWORD")
                PORT = dsConfig.Tables(0).Rows(0)("PORT")
                DB = dsConfig.Tables(0).Rows(0)("DATABASENAME")


                ' These shared settings are read by later ClsBusiness3 calls, so switching the
                ' radio button redirects every subsequent remote query.
                ClsDataAccess3.G_DBIPServer3 = HOST
                ClsDataAccess3.G_DBPortServer3 = PORT
                ClsDataAccess3.G_DBUserName3 = USERNAME
                ClsDataAccess3.G_DBPassword3 = PASSWORD
                ClsDataAccess3.G_DBName3 = DB

                Try

                    ' Matches the person by encoded CID, excludes records from the local hospital
                    ' code vHcode, keeps only seven-character LABTEST codes and orders newest
                    ' first.
                    ds3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.ROWID,C.PID,A.HOSPCODE,DATE_SERV,LABTEST,LABRESULT,A.D_UPDATE", _
                                                                    " m_labfu A JOIN m_person C ON(A.PID = C.PID AND A.HOSPCODE = C.HOSPCODE) ", _
                                                                    "WHERE C.CID = '" & ModEnCrypt.Encode(ModVariable.vCID) & "' AND A.HOSPCODE <> '" & ModVariable.vHcode & "' AND LENGTH(LABTEST) = 7 ORDER BY DATE_SERV DESC ")

                    If ds3.Tables(0).Rows.Count > 0 Then
                        Call DisplayData(ds3)
                        ' The count is the number of rows the query returned, including rows that
                        ' DisplayData skips because they already exist locally.
                        Label4.Text = "จำนวน " & (ds3.Tables(0).Rows.Count) & " รายการ"
                    Else
                        ListView1.Items.Clear()
                        Label4.Text = "จำนวน 0 รายการ"
                    End If
                Catch ex As Exception
                    ' On a query error ds3 is not reassigned, so cmdSave would still use the rows
                    ' from the previous successful load.
                    ListView1.Items.Clear()
                    Label4.Text = "จำนวน 0 รายการ"
                End Try
            End If

        Else
            dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
            If dsConfig.Tables(0).Rows.Count > 0 Then
                HOST = dsConfig.Tables(0).Rows(0)("HOST")
                USERNAME = dsConfig.Tables(0).Rows(0)("USERNAME")
                PASSWORD = dsConfig.Tables(0).Rows(0)("PASSWORD")
                PORT = dsConfig.Tables(0).Rows(0)("PORT")
                DB = dsConfig.Tables(0).Rows(0)("DATABASENAME")


                ClsDataAccess3.G_DBIPServer3 = HOST
                ClsDataAccess3.G_DBPortServer3 = PORT
                ClsDataAccess3.G_DBUserName3 = USERNAME
                ClsDataAccess3.G_DBPassword3 = PASSWORD
                ClsDataAccess3.G_DBName3 = DB

                Try

                    ds3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.ROWID,C.PID,A.HOSPCODE,DATE_SERV,LABTEST,LABRESULT,A.D_UPDATE", _
                                                                     " m_labfu A JOIN m_person C ON(A.PID = C.PID AND A.HOSPCODE = C.HOSPCODE) ", _
                                                                     "WHERE C.CID = '" & ModEnCrypt.Encode(ModVariable.vCID) & "' AND A.HOSPCODE <> '" & ModVariable.vHcode & "' AND LENGTH(LABTEST) = 7 ORDER BY DATE_SERV DESC ")

                    If ds3.Tables(0).Rows.Count > 0 Then
                        Call DisplayData(ds3)
                        Label4.Text = "จำนวน " & (ds3.Tables(0).Rows.Count) & " รายการ"
                    Else
                        ListView1.Items.Clear()
                        Label4.Text = "จำนวน 0 รายการ"
                    End If
                Catch ex As Exception
                    ListView1.Items.Clear()
                    Label4.Text = "จำนวน 0 รายการ"
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills ListView1 from the first table of ds. Each row triggers several local lookups: a
    ''' duplicate check, test name, result translation, unit and hospital name.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim strArr As String() = Nothing

        Dim Row As System.Data.DataRow
        Dim Item As System.Windows.Forms.ListViewItem

        Dim Postdate As String = ""
        Dim Postdate2 As String = ""
        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Row = ds.Tables(0).Rows(i)
                Dim dsDup As DataSet
                ' A row is listed only when no local m_labfu record for the same person matches
                ' its test, service date and place (HOSPCODE compared with LABPLACE).
                dsDup = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID", " m_labfu A JOIN m_person B ON(A.PID = B.PID) ", " WHERE LABPLACE = '" & SqlText(Row("HOSPCODE")) & "' AND LABTEST = '" & SqlText(Row("LABTEST")) & "' AND DATE_SERV = '" & SqlText(Row("DATE_SERV")) & "' AND B.CID = '" & ModEnCrypt.Encode(ModVariable.vCID) & "' ")
                If dsDup.Tables(0).Rows.Count = 0 Then
                    Item = ListView1.Items.Add(Row("ROWID"))
                    If Not IsDBNull(Row("DATE_SERV")) = True Then
                        If Row("DATE_SERV") <> "" Then
                            Item.SubItems.Add(Row("DATE_SERV"))
                            ' The year gets 543 added before parsing with the current culture, for
                            ' example 20230115 becomes 25660115 and is then read as yyyyMMdd. This
                            ' assumes DATE_SERV has at least eight digits.
                            Item.SubItems.Add(DateTime.ParseExact((CDbl(Row("DATE_SERV").ToString.Substring(0, 4)) + 543) & Row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            Postdate2 = DateTime.ParseExact((CDbl(Row("DATE_SERV").ToString.Substring(0, 4)) + 543) & Row("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                        Else
                            Item.SubItems.Add("")
                            Item.SubItems.Add("")
                        End If
                    Else
                        Item.SubItems.Add("")
                        Item.SubItems.Add("")
                    End If

                    If Not IsDBNull(Row("LABTEST")) = True Then
                        ' Shows the code and its looked-up name, for example "1234567 : name".
                        Item.SubItems.Add(Row("LABTEST") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_LABFU_NAME(Row("LABTEST")))
                    Else
                        Item.SubItems.Add("ไม่บันทึก")
                    End If

                    If Not IsDBNull(Row("LABRESULT")) = True Then
                        ' Fills the hidden RESULT column with the raw value, or the "not recorded"
                        ' text when it is null.
                        Item.SubItems.Add(Row("LABRESULT"))
                    Else
                        Item.SubItems.Add("ไม่บันทึก")
                    End If

                    Dim dsS As DataSet
                    ' When the test has result-code entries in l_lab_result, the visible result is
                    ' translated through SELECT_NAME_LABFURESULT; otherwise the raw LABRESULT is
                    ' shown again.
                    dsS = ClsBusiness.Lc_Business.SELECT_TABLE("A.LAB_CODE,B.LABFU_CODE", "l_lab_result A JOIN l_labprice B ON(A.LAB_CODE = B.LAB_CODE) ", " WHERE B.LABFU_CODE = '" & SqlText(Row("LABTEST")) & "'")
                    If dsS.Tables(0).Rows.Count > 0 Then
                        Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABFURESULT(Row("LABTEST"), Row("LABRESULT")))
                    Else
                        Item.SubItems.Add(Row("LABRESULT"))
                    End If

                    Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABFU_UNIT(Row("LABTEST")))

                    If Not IsDBNull(Row("HOSPCODE")) = True Then
                        Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Row("HOSPCODE")))
                    Else
                        Item.SubItems.Add("")
                    End If

                    If Not IsDBNull(Row("D_UPDATE")) = True Then
                        If Row("D_UPDATE") <> "" Then
                            ' CheckDate validates only the year-shifted date part. Only when it
                            ' passes is the full fourteen-character yyyyMMddHHmmss value parsed
                            ' and shown with its time.
                            If ModEnCrypt.CheckDate(DateTime.ParseExact((CDbl(Row("D_UPDATE").ToString.Substring(0, 4)) + 543) & Row("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = False Then
                                Item.SubItems.Add("")
                            Else
                                Item.SubItems.Add(DateTime.ParseExact((CDbl(Row("D_UPDATE").ToString.Substring(0, 4)) + 543) & Row("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                            End If
                        Else
                            Item.SubItems.Add("")
                        End If
                    Else
                        Item.SubItems.Add("")
                    End If

                    ' Item.Index counts only rows that were actually added, so the alternating
                    ' shading stays even when duplicate rows are skipped.
                    If Item.Index Mod 2 = 0 Then
                        Item.BackColor = Color.MintCream
                    End If
                End If
            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            ' Any exception ends the loop, and rows added before it stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the value into a string (null or DBNull gives an empty string) and escapes it with
    ''' MySqlHelper.EscapeString before it is concatenated into SQL literals.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Either radio button reloads the list, so the choice of config row 01 or 02 takes effect
    ''' immediately.
    ''' </summary>
    Private Sub RadioButton6_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton6.Click
        Call ShowData()
    End Sub

    Private Sub RadioButton7_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton7.Click
        Call ShowData()
    End Sub

    ''' <summary>
    ''' Written by ShowData and read by cmdSave_Click; it holds every row returned by the query, not
    ''' only the rows shown in the list.
    ''' </summary>
    Private ds3 As DataSet
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Cursor.Current = Cursors.WaitCursor
        'INSERT m_lab
        If ds3 IsNot Nothing AndAlso ds3.Tables(0).Rows.Count > 0 Then
            ' Takes the server time string, subtracts 543 from its first four digits and appends
            ' the next ten characters. For example 25660115093000 becomes 20230115093000.
            Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            For i As Integer = 0 To ds3.Tables(0).Rows.Count - 1
                ' Only the first l_labprice row for the test is used. If none exists, LABTYPE
                ' stays empty and the row is skipped.
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LAB_CODE,LABTYPE", "l_labprice ", " WHERE LABFU_CODE = '" & SqlText(ds3.Tables(0).Rows(i)("LABTEST")) & "'")
                Dim LAB_CODE As String = ""
                Dim LABTYPE As String = ""
                If ds.Tables(0).Rows.Count > 0 Then
                    LAB_CODE = ds.Tables(0).Rows(0)("LAB_CODE")
                    LABTYPE = ds.Tables(0).Rows(0)("LABTYPE")
                End If

                ' Only tests whose LABTYPE is "1" are copied into m_lab.
                If LABTYPE = "1" Then
                    ' The duplicate check uses the current sPID together with the test, service
                    ' date and source hospital, so pressing save again does not insert the same
                    ' result twice.
                    Dim dupLab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_lab ", " WHERE PID = '" & ModVariable.sPID & "' AND  LABTEST = '" & SqlText(ds3.Tables(0).Rows(i)("LABTEST")) & "' AND  DATE_SERV = '" & SqlText(ds3.Tables(0).Rows(i)("DATE_SERV")) & "' AND HOSPCODE = '" & SqlText(ds3.Tables(0).Rows(i)("HOSPCODE")) & "'")
                    If dupLab.Tables(0).Rows.Count = 0 Then
                        ' Copies hospital, date, type, result and code from the row and writes
                        ' fixed values: empty SEQ, prices of 0.00, CHARGEITEM '07' and STATUS_AF
                        ' '1'.
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                                 "'" & SqlText(ds3.Tables(0).Rows(i)("HOSPCODE")) & "','" & ModVariable.sPID & "','','" & SqlText(ds3.Tables(0).Rows(i)("DATE_SERV")) & "','" & SqlText(LABTYPE) & "','" & SqlText(ds3.Tables(0).Rows(i)("LABRESULT")) & "','" & D_UPDATE & "','" & ModVariable.vUSERID & "','" & SqlText(LAB_CODE) & "','0.00','0.00','0.00','07','1','','','' ")
                    End If
                End If
            Next
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
