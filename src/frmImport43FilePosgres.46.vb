' Imports OPD charge rows from a PostgreSQL database over ODBC into the local m_charge_opd table,
' and drives that import from the form's buttons and timers. CHARGE_OPD picks a discharge-time
' window, lists the matching visits from t_visit, then runs a stored select/from/where script from
' l_script_43_p3 once per visit. Each returned row is inserted, or replaces an older local row
' with the same SEQ, CHARGEITEM and CLINIC. Timer2_Tick sets the shared tmpUpdateTime before
' calling ImportData, and CHARGE_OPD reads that value as its default upper bound.
Imports System.Data.Odbc
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43FilePosgres
    Inherits System.Windows.Forms.Form

#Region "จัดการค่า 43 แฟ้ม OPD"

    ''' <summary>
    ''' Takes the lower bound from the newest locally stored row and the upper bound from
    ''' tmpUpdateTime, unless chkDate supplies both. It then fetches and upserts the charge rows
    ''' visit by visit, updating the counter label and the progress bar as it goes.
    ''' </summary>
    Private Sub CHARGE_OPD()
        Cursor.Current = Cursors.WaitCursor

        Dim nCount As Integer = 0
        Dim tmpDate As String = ""
        ' Upper bound of the window, taken from the value Timer2_Tick last computed; it stays at
        ' this value unless chkDate is checked.
        Dim tmpDateStart As String = tmpUpdateTime

        ' Inserts below always write FILE_ID '0', so this finds the newest D_UPDATE from earlier
        ' imports and uses it as the next lower bound.
        Dim dsd1 As DataSet = Lc_Business.SELECT_TABLE("D_UPDATE", " m_charge_opd ", " WHERE IFNULL(FILE_ID,'') = '" & "0" & "' ORDER BY D_UPDATE DESC LIMIT 1 ")
        If dsd1.Tables(0).Rows.Count > 0 Then
            ' Reads the first eight characters of D_UPDATE as year, month and day and joins them
            ' with hyphens.
            tmpDate = dsd1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 4) & "-" & dsd1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(4, 2) & "-" & dsd1.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(6, 2)
        Else
            ' With nothing imported yet, a string of zeros serves as the lower bound; the SQL
            ' compares strings, so practically every discharge stamp sorts at or above it.
            tmpDate = "00000000000000"
        End If

        Dim ObjCon As New OdbcConnection
        Dim Ds As New DataSet
        Dim strConnection As String = "Dsn=PG;database=" + txtDatabaseName.Text + ";server=" + txtHost.Text + ";port=" + txtPort.Text + ";uid=" + txtUserID.Text + ";pwd=" + txtPassword.Text + ""
        Dim strQuery As String = ""

        ' A manual range replaces both bounds. DateTimePicker1 gives the lower bound and
        ' DateTimePicker2 the upper one, and 543 is subtracted from each year to match the same
        ' shift applied in the SQL below.
        If chkDate.Checked = True Then
            tmpDate = ((CInt(Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(6, 2))
            tmpDateStart = ((CInt(Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543).ToString & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2))
        End If

        ' Selects fully discharged visits only. The discharge stamp has 543 subtracted from its
        ' year and its '-', ',' and ':' characters removed, and the result is compared as text
        ' against both bounds. Visit ids come back newest first.
        strQuery = "SELECT t_visit.t_visit_id AS VISIT_ID  FROM t_visit WHERE  t_visit.f_visit_status_id ='3' and t_visit.visit_money_discharge_status ='1' and t_visit.visit_doctor_discharge_status ='1' and length(visit_staff_doctor_discharge_date_time) > 10 and substr(t_visit.visit_staff_doctor_discharge_date_time,1,4) <> 'null' and (to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') >= '" & tmpDate & "' and to_number(substr(t_visit.visit_staff_doctor_discharge_date_time,1,4),'9999')-543||replace(replace(replace(substr(t_visit.visit_staff_doctor_discharge_date_time,5),'-',''),',',''),':','') <= '" & tmpDateStart & "') GROUP BY t_visit.t_visit_id ORDER BY t_visit.t_visit_id DESC  "

        With ObjCon
            If .State = ConnectionState.Open Then .Close()
            .ConnectionString = strConnection : .Open()
        End With

        ' The adapter is built from the connection string, so Fill opens and closes a connection
        ' of its own.
        Dim sqlDt As New OdbcDataAdapter(strQuery, strConnection)
        sqlDt.Fill(Ds) : ObjCon.Close()

        If Ds.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For i = 0 To Ds.Tables(0).Rows.Count - 1
                ' This fragment replaces every '#' in the stored WHERE text, so each placeholder
                ' becomes a visit-id test bound through '?'.
                Dim xSQL1 As String = (" t_visit.t_visit_id = ?")
                Dim xSQL_Select As String = "" : Dim xSQL_From As String = "" : Dim xSQL_Where As String = "" : Dim xSQL_Group As String = ""
                ' The script is reread for every visit. If no CHARGE_OPD row exists, all three
                ' query parts stay empty strings.
                Dim ds_SQL As DataSet = Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,D_UPDATE", " l_script_43_p3 ", " WHERE FILENAME = '" + "CHARGE_OPD" + "' ")
                If ds_SQL.Tables(0).Rows.Count > 0 Then
                    xSQL_Select = ds_SQL.Tables(0).Rows(0).Item("SQL1")
                    xSQL_From = ds_SQL.Tables(0).Rows(0).Item("SQl2")
                    xSQL_Where = ds_SQL.Tables(0).Rows(0).Item("SQl3")
                End If

                Dim Ds_43 As New DataSet

                Dim ds_Type_DB As String = "Dsn=PG;database=" + txtDatabaseName.Text + ";server=" + txtHost.Text + ";port=" + txtPort.Text + ";uid=" + txtUserID.Text + ";pwd=" + txtPassword.Text + ""
                Dim strQuery_43 As String = "SELECT " & xSQL_Select & " FROM " & xSQL_From & " WHERE " & xSQL_Where.Replace("#", xSQL1) & ""

                With ObjCon
                    If .State = ConnectionState.Open Then .Close()
                    .ConnectionString = ds_Type_DB : .Open()
                End With

                Dim sqlDt_43 As New OdbcDataAdapter(strQuery_43, ds_Type_DB)
                ' Split returns one more piece than there are '#' marks: "a#b#c" gives 3 pieces,
                ' so 2 parameters are added. ODBC binds '?' markers by position, so every marker
                ' receives the same visit id.
                For n As Integer = 1 To xSQL_Where.Split("#"c).Length - 1
                    sqlDt_43.SelectCommand.Parameters.AddWithValue("?", "" & Ds.Tables(0).Rows(i).Item("VISIT_ID"))
                Next
                sqlDt_43.Fill(Ds_43) : ObjCon.Close()

                ' Each row must carry the columns read below (SEQ, CHARGEITEM, CLINIC, D_UPDATE,
                ' PID, DATE_SERV, QUANTITY, INSTYPE, COST, PRICE, CID and CHARGELIST), or Item
                ' throws.
                If Ds_43.Tables(0).Rows.Count > 0 Then
                    For ii = 0 To Ds_43.Tables(0).Rows.Count - 1

                        Dim tmpSEQ As Object = Ds_43.Tables(0).Rows(ii).Item("SEQ")
                        Dim tmpCHARGEITEM As Object = Ds_43.Tables(0).Rows(ii).Item("CHARGEITEM")
                        Dim tmpCLINIC As Object = Ds_43.Tables(0).Rows(ii).Item("CLINIC")
                        Dim tmpD_UPDATE As Object = Ds_43.Tables(0).Rows(ii).Item("D_UPDATE")

                        ' SEQ, CHARGEITEM and CLINIC together identify a local row; only the first
                        ' match is examined.
                        Dim dsPerson As DataSet = Lc_Business.SELECT_TABLE("SEQ,D_UPDATE", "m_charge_opd", " WHERE SEQ = '" & SqlText(tmpSEQ) & "' AND CHARGEITEM = '" & SqlText(tmpCHARGEITEM) & "' AND CLINIC = '" & SqlText(tmpCLINIC) & "' ")
                        If dsPerson.Tables(0).Rows.Count > 0 Then
                            ' A local row is replaced only when its D_UPDATE is older than the
                            ' source value. A row with an equal or newer stamp is kept as it is,
                            ' yet the counter below still counts it.
                            If dsPerson.Tables(0).Rows(0).Item("D_UPDATE") < tmpD_UPDATE Then
                                Lc_BusinessEntity.Delete_table("m_charge_opd", " WHERE SEQ = '" & SqlText(tmpSEQ) & "' AND CHARGEITEM = '" & SqlText(tmpCHARGEITEM) & "' AND CLINIC = '" & SqlText(tmpCLINIC) & "' ")
                                ' This replacement path writes CHARGELIST as the fixed '000000',
                                ' while a first insert copies the source value. Both paths write
                                ' PAYPRICE '0.00', STATUS_AF '2', MYDATA '3' and FILE_ID '0'.
                                Lc_BusinessEntity.Insertm_table(" m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" _
                                                                & "'" & vHcode & "','" & SqlText(Ds_43.Tables(0).Rows(ii).Item("PID")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("SEQ")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("DATE_SERV")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("CLINIC")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("CHARGEITEM")) & "'," _
                                                                & "'" & "000000" & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("QUANTITY")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("INSTYPE")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("COST")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("PRICE")) & "'," _
                                                                & "'" & "0.00" & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("D_UPDATE")) & "'," _
                                                                & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("CID")) & "'," _
                                                                & "'" & vUSERID & "'," _
                                                                & "'" & "2" & "'," _
                                                                & "'" & "3" & "','" & "0" & "' " _
                                                                & "")
                            End If
                        Else
                            ' A new row with the source CHARGELIST and the same fixed trailing
                            ' values as the replacement path.
                            Lc_BusinessEntity.Insertm_table(" m_charge_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CID,USER_REC,STATUS_AF,MYDATA,FILE_ID)", "" _
                                                            & "'" & vHcode & "','" & SqlText(Ds_43.Tables(0).Rows(ii).Item("PID")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("SEQ")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("DATE_SERV")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("CLINIC")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("CHARGEITEM")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("CHARGELIST")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("QUANTITY")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("INSTYPE")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("COST")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("PRICE")) & "'," _
                                                            & "'" & "0.00" & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("D_UPDATE")) & "'," _
                                                            & "'" & SqlText(Ds_43.Tables(0).Rows(ii).Item("CID")) & "'," _
                                                            & "'" & vUSERID & "'," _
                                                            & "'" & "2" & "'," _
                                                            & "'" & "3" & "','" & "0" & "' " _
                                                            & "")
                        End If

                        ' Counts every source row handled, whether it was inserted, replaced or
                        ' left unchanged.
                        nCount = nCount + 1
                        Me.Label8.Text = "นำเข้าได้ " & nCount & " รายการ"
                        Me.Label8.Refresh()

                    Next
                End If

                ' Percentage of visits done: after the third of four visits, (3*100)/4 sets the
                ' bar to 75.
                ProgressBar1.Value = (((i + 1) * 100) / Ds.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        Cursor.Current = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Copies chkAll's new state onto every list item.
    ''' </summary>
    Private Sub chkAll_Click(sender As System.Object, e As System.EventArgs) Handles chkAll.Click
        Dim i As Integer
        If chkAll.Checked = True Then
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items.Item(i).Checked = True
            Next
        Else
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items.Item(i).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens the script editor modally; the import waits until it closes.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim f As New frmScript
        f.ShowDialog()
    End Sub
    ''' <summary>
    ''' Counts the checked items and calls AdjustDataInput only when at least one is checked,
    ''' otherwise it warns the user.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim nn As Integer = 0
        For Each nnn As ListViewItem In ListView1.Items
            If nnn.Checked = True Then
                nn = nn + 1
            End If
        Next

        If nn = 0 Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการปรับปรุงข้อมูลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            AdjustDataInput()
            MessageBox.Show("ปรับปรุงข้อมูลเสร็จเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Stops Timer1 so only Timer2 runs, and clears chkAll before checking every item for the first
    ''' timed run.
    ''' </summary>
    Private Sub cmdStart2_Click(sender As System.Object, e As System.EventArgs) Handles cmdStart2.Click
        Timer1.Stop()
        Timer1.Enabled = False
        Me.chkAll.Checked = False


        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items.Item(i).Checked = True
        Next

        ' The first tick fires after the interval already set on Timer2; each tick then resets the
        ' interval for the ticks that follow.
        Me.Timer2.Enabled = True
        Me.Timer2.Start()

        Me.cmdStart2.Enabled = False
        Me.cmdStop2.Enabled = True
    End Sub
    Private Sub cmdStop2_Click(sender As System.Object, e As System.EventArgs) Handles cmdStop2.Click
        Me.Timer2.Stop()
        Me.Timer2.Enabled = False

        Me.cmdStart2.Enabled = True
        Me.cmdStop2.Enabled = False
    End Sub
    ''' <summary>
    ''' Runs one scheduled import, marks every file unchecked again, and shows the server time of
    ''' the run.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        ' NumericUpDown3 holds minutes, so a value of 5 gives 300000 ms between later ticks.
        Me.Timer2.Interval = 60000 * NumericUpDown3.Value

        Dim tmpDateTime As String = ""
        ' The server time, offset by NumericUpDown2, has 543 subtracted from its year and keeps
        ' the next ten characters. The result becomes tmpUpdateTime, which CHARGE_OPD uses as its
        ' upper bound, so it must be set before ImportData runs.
        tmpDateTime = CDbl(Lc_Business.MySQL_Sysdate_add(NumericUpDown2.Value).ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate_add(NumericUpDown2.Value).ToString.Substring(4, 10)
        tmpUpdateTime = tmpDateTime

        ImportData()

        Dim i As Integer
        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items.Item(i).Checked = False
        Next

        ' Shows the time of this run, read from the server clock with the same year shift and
        ' passed through Thaidate_D_UPDATE.
        Me.Label18.Text = Thaidate_D_UPDATE(CDbl(Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543 & Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        Me.Label18.Refresh()

    End Sub
End Class
