' Imports visit procedure records from a MySQL source into the local m_procedure_opd table and
' controls scheduled import runs on this form. PROCEDURE_OPD_XP3 finds the newest D_UPDATE already
' imported and uses it to choose its batches: one per visit month on a first load, or one per
' visit number after that. It then runs a query built from a stored script row and inserts or
' replaces each returned row. Timer2_Tick sets the shared tmpUpdateTime upper bound and then calls
' ImportData, so that value must be set before the import runs. The remaining handlers start and
' stop the timers, run AdjustDataInput on checked files and mask the connection fields.
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form


    Private Sub PROCEDURE_OPD_XP3()
        Cursor.Current = Cursors.WaitCursor

        Dim v_s1 As Integer = 0
        Dim vVisit_No As String = ""
        Dim vUpdateTime As String = tmpUpdateTime
        ' Only rows with FILE_ID '0' are checked, which is the FILE_ID this method writes, so this
        ' finds the latest row left by an earlier run; charge items 13 and 15 are excluded.
        Dim d_last As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("D_UPDATE", "m_procedure_opd", " WHERE IFNULL(FILE_ID,'') = '0' AND CHARGEITEM NOT IN('13','15') ORDER BY D_UPDATE DESC LIMIT 1 ")
        If d_last.Tables(0).Rows.Count > 0 Then
            ' Reads D_UPDATE as a yyyyMMddHHmmss string and keeps only its first eight (day)
            ' characters plus six zeros. The new window therefore starts at midnight of the last
            ' imported day, and visits from that whole day are read again.
            vVisit_No = d_last.Tables(0).Rows(0).Item("D_UPDATE").ToString.Substring(0, 8) & "000000"
        Else
            ' The all-zero value is a marker meaning nothing has been imported yet, and it selects
            ' the month-by-month path below.
            vVisit_No = "00000000000000"
        End If

        Dim ds1 As New DataSet


        ' Both queries use the same window: the visit date and time must be at or after vVisit_No,
        ' before tmpUpdateTime and not later than NOW(), and the visit must have a non-empty
        ' ovst_seq.seq_id. They differ only in what each returned row stands for: a yyyyMM month
        ' here, or a single vn in the other branch.
        If vVisit_No = "00000000000000" Then
            ds1 = ClsBusiness2.Lc_Business2.SELECT_TABLE("DATE_FORMAT(ov.vstdate ,'%Y%m') AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & vVisit_No & " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & vUpdateTime & ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> '' " & _
                                    " GROUP BY DATE_FORMAT(ov.vstdate ,'%Y%m')" & _
                                    " ORDER BY DATE_FORMAT(ov.vstdate ,'%Y%m') " & _
                                    " ")
        Else
            ds1 = ClsBusiness2.Lc_Business2.SELECT_TABLE("ov.vn AS DATE_SERV", " ovst ov LEFT OUTER JOIN ovst_seq ovq ON ovq.vn = ov.vn ", "WHERE (DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') >= " & vVisit_No & " AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') < " & vUpdateTime & ") AND DATE_FORMAT(CONCAT(ov.vstdate,' ',ov.vsttime),'%Y%m%d%H%i%s') <= DATE_FORMAT(NOW(),'%Y%m%d%H%i%s') AND IFNULL(ovq.seq_id,'') <> '' " & _
                                    " GROUP BY ov.vn" & _
                                    " ORDER BY ov.vn " & _
                                    " ")
        End If

        ' When the window holds no visits, nothing below runs and the progress bar is left
        ' unchanged.
        If ds1.Tables(0).Rows.Count > 0 Then
            ProgressBar1.Value = 0
            For i1 As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                Dim tmpVisitDate As String = ds1.Tables(0).Rows(i1).Item("DATE_SERV")

                ' vImport43 = "1" builds the batch condition on visit.visitdate/visit.visitno, and
                ' any other value builds it on o.vstdate/o.vn. The stored script's FROM clause
                ' must define the matching alias, or the query will refer to unknown columns.
                If vImport43 = "1" Then
                    If vVisit_No = "00000000000000" Then
                        tmpVisitDate = " IF(visit.visitdate IS NULL OR TRIM(visit.visitdate)='' OR visit.visitdate LIKE '0000-00-00%','',DATE_FORMAT(visit.visitdate,'%Y%m')) = '" & SqlText(tmpVisitDate) & "'"
                    Else
                        tmpVisitDate = " visit.visitno = '" & SqlText(tmpVisitDate) & "'"
                    End If
                Else
                    If vVisit_No = "00000000000000" Then
                        tmpVisitDate = " DATE_FORMAT(o.vstdate ,'%Y%m') = '" & SqlText(tmpVisitDate) & "'"
                    Else
                        tmpVisitDate = " o.vn = '" & SqlText(tmpVisitDate) & "'"
                    End If
                End If
                Dim vSQL1 As String = ""
                Dim vSQL2 As String = ""
                Dim vSQL3 As String = ""
                Dim vSQL4 As String = ""
                Dim D_UPDATE As String = ""
                ' The PROCEDURE_OPD3 script row supplies the select list, the FROM clause, an
                ' extra WHERE part and a trailing part. NULL SQl3/SQl4 become empty strings, and
                ' the row is read again for every batch.
                Dim ds3 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL1,SQl2,IFNULL(SQl3,'') AS SQl3,IFNULL(SQl4,'') AS SQl4,D_UPDATE", " l_script_43_p2 ", " WHERE FILENAME = 'PROCEDURE_OPD3' ")
                If ds3.Tables(0).Rows.Count > 0 Then
                    vSQL1 = ds3.Tables(0).Rows(0)("SQL1")
                    vSQL2 = ds3.Tables(0).Rows(0)("SQl2")
                    vSQL3 = ds3.Tables(0).Rows(0)("SQl3")
                    vSQL4 = ds3.Tables(0).Rows(0)("SQl4")
                    D_UPDATE = ds3.Tables(0).Rows(0)("D_UPDATE")
                End If
                Dim ds2 As New DataSet
                Dim vSqLTmp As String = ""
                ' Gives SELECT SQL1 FROM SQL2 WHERE (SQL3) AND <batch condition> SQL4, so SQL4 can
                ' only hold clauses that may follow a WHERE. The result has to expose PID, SEQ,
                ' CLINIC, PROCEDCODE, D_UPDATE, DATE_SERV, SERVICEPRICE, COST, PROVIDER and
                ' CHARGEITEM, because they are read by name below.
                vSqLTmp = " SELECT " & vSQL1 & " FROM " & vSQL2 & " WHERE (" & vSQL3 & ") AND " & tmpVisitDate & " " & vSQL4 & " "
                ds2 = ClsBusiness2.Lc_Business2.SELECT_SQL(vSqLTmp)
                If ds2.Tables(0).Rows.Count > 0 Then
                    For D1 As Integer = 0 To ds2.Tables(0).Rows.Count - 1

                        Dim tmpPID As String = ""
                        Dim tmpSEQ As String = ""
                        Dim tmpCLINIC As String = ""
                        Dim tmpPROCEDCODE As String = ""
                        Dim tmpD_Update As Object

                        ' The four key fields become empty strings when NULL, so that the lookup
                        ' and the insert compare and store '' instead of DBNull.
                        If ds2.Tables(0).Rows(D1).Item("PID") IsNot DBNull.Value Then tmpPID = ds2.Tables(0).Rows(D1).Item("PID")
                        If ds2.Tables(0).Rows(D1).Item("SEQ") IsNot DBNull.Value Then tmpSEQ = ds2.Tables(0).Rows(D1).Item("SEQ")
                        If ds2.Tables(0).Rows(D1).Item("CLINIC") IsNot DBNull.Value Then tmpCLINIC = ds2.Tables(0).Rows(D1).Item("CLINIC")
                        If ds2.Tables(0).Rows(D1).Item("PROCEDCODE") IsNot DBNull.Value Then tmpPROCEDCODE = ds2.Tables(0).Rows(D1).Item("PROCEDCODE")
                        tmpD_Update = ds2.Tables(0).Rows(D1).Item("D_UPDATE")

                        ' A local row is identified by PID, SEQ, CLINIC and PROCEDCODE together;
                        ' if several match, only the first is compared below.
                        Dim dsX As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,D_UPDATE", " m_procedure_opd ", " WHERE PID = '" & SqlText(tmpPID) & "' AND SEQ  = '" & SqlText(tmpSEQ) & "' AND CLINIC  = '" & SqlText(tmpCLINIC) & "' AND PROCEDCODE  = '" & SqlText(tmpPROCEDCODE) & "' ")
                        If dsX.Tables(0).Rows.Count > 0 Then
                            ' The local row is replaced only when the source D_UPDATE is newer. An
                            ' equal or older source row leaves it untouched.
                            If dsX.Tables(0).Rows(0).Item("D_UPDATE") < tmpD_Update Then
                                ClsBusinessEntity.Lc_BusinessEntity.Delete_table(" m_procedure_opd ", " WHERE PID = '" & SqlText(tmpPID) & "' AND SEQ  = '" & SqlText(tmpSEQ) & "' AND CLINIC  = '" & SqlText(tmpCLINIC) & "' AND PROCEDCODE  = '" & SqlText(tmpPROCEDCODE) & "' ")
                                ' Replaces the row by deleting and then inserting. PAYPRICE is
                                ' written blank, USER_REC gets vUSERID, STATUS_AF '2' and FILE_ID
                                ' '0', so the next run's latest-D_UPDATE lookup sees this row.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                                  "'" & vHcode & "','" & SqlText(ds2.Tables(0).Rows(D1).Item("PID")) & "'," & _
                                                                                  "'" & SqlText(tmpSEQ) & "'," & _
                                                                                  "'" & SqlText(ds2.Tables(0).Rows(D1).Item("DATE_SERV")) & "'," & _
                                                                                  "'" & SqlText(tmpCLINIC) & "'," & _
                                                                                  "'" & SqlText(tmpPROCEDCODE) & "'," & _
                                                                                  "'" & SqlText(ds2.Tables(0).Rows(D1).Item("SERVICEPRICE")) & "'," & _
                                                                                  "''," & _
                                                                                  "'" & SqlText(ds2.Tables(0).Rows(D1).Item("COST")) & "'," & _
                                                                                  "'" & SqlText(ds2.Tables(0).Rows(D1).Item("PROVIDER")) & "'," & _
                                                                                  "'" & SqlText(ds2.Tables(0).Rows(D1).Item("CHARGEITEM")) & "'," & _
                                                                                  "'" & SqlText(ds2.Tables(0).Rows(D1).Item("D_UPDATE")) & "'," & _
                                                                                  "'" & vUSERID & "'," & _
                                                                                  "'2'," & _
                                                                                  "'0'" & _
                                                                                  "")
                            End If
                        Else
                            ' The key is new locally, so the row is inserted with the same column
                            ' values used for a replacement.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(" m_procedure_opd (HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PAYPRICE,COST,PROVIDER,CHARGEITEM,D_UPDATE,USER_REC,STATUS_AF,FILE_ID)", _
                                                                              "'" & vHcode & "','" & SqlText(ds2.Tables(0).Rows(D1).Item("PID")) & "'," & _
                                                                              "'" & SqlText(tmpSEQ) & "'," & _
                                                                              "'" & SqlText(ds2.Tables(0).Rows(D1).Item("DATE_SERV")) & "'," & _
                                                                              "'" & SqlText(tmpCLINIC) & "'," & _
                                                                              "'" & SqlText(tmpPROCEDCODE) & "'," & _
                                                                              "'" & SqlText(ds2.Tables(0).Rows(D1).Item("SERVICEPRICE")) & "'," & _
                                                                              "''," & _
                                                                              "'" & SqlText(ds2.Tables(0).Rows(D1).Item("COST")) & "'," & _
                                                                              "'" & SqlText(ds2.Tables(0).Rows(D1).Item("PROVIDER")) & "'," & _
                                                                              "'" & SqlText(ds2.Tables(0).Rows(D1).Item("CHARGEITEM")) & "'," & _
                                                                              "'" & SqlText(ds2.Tables(0).Rows(D1).Item("D_UPDATE")) & "'," & _
                                                                              "'" & vUSERID & "'," & _
                                                                              "'2'," & _
                                                                              "'0'" & _
                                                                              "")

                        End If
                        ' The counter goes up for every source row handled, including rows skipped
                        ' because they were not newer, so the label shows rows processed rather
                        ' than rows written.
                        v_s1 = v_s1 + 1
                        Me.Label8.Text = "นำเข้าได้ " & v_s1 & " รายการ"
                        Me.Label8.Refresh()
                    Next
                End If
                ' Progress advances once per batch, not once per row: after batch 3 of 4 it shows
                ' (3*100)/4 = 75.
                ProgressBar1.Value = CInt(((i1 + 1) * 100) / ds1.Tables(0).Rows.Count)
                ProgressBar1.Refresh()
            Next
        End If

        ' Restores the normal cursor. Because this sits outside the row check, it also runs when
        ' no batch was found.
        Cursor.Current = Cursors.Default
    End Sub



    ''' <summary>
    ''' Opens frmScript modally, so this form waits until it closes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New frmScript

        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Halts Timer1, swaps which of the Start/Stop buttons is enabled and clears the shared
    ''' tmpStart1 flag.
    ''' </summary>
    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        Timer1.Stop()
        Timer1.Enabled = False
        cmdStart.Enabled = True
        cmdStop.Enabled = False

        tmpStart1 = False

    End Sub

    ''' <summary>
    ''' Stops Timer1 before enabling Timer2, so the two timers are not both running. Every ListView1
    ''' item is checked first, and the tick unchecks them all after its import.
    ''' </summary>
    Private Sub cmdStart2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart2.Click
        Timer1.Stop()
        Timer1.Enabled = False

        chkAll.Checked = False
        For i As Integer = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = True
        Next
        Timer2.Enabled = True
        Timer2.Start()
        cmdStart2.Enabled = False
        cmdStop2.Enabled = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' The interval is set from inside the tick, so the first tick fires after the interval
        ' already set on Timer2, and later ticks use NumericUpDown3 minutes (for example 5 becomes
        ' 300000 ms).
        Timer2.Interval = 60000 * Me.NumericUpDown3.Value
        ' Subtracts 543 from the four-digit year prefix of the server time offset by
        ' NumericUpDown2 (Buddhist era to Christian era) and appends the next ten characters. The
        ' result becomes tmpUpdateTime, the exclusive upper bound used by the import queries.
        Dim D1 As String = ClsBusiness.Lc_Business.MySQL_Sysdate_add(NumericUpDown2.Value).ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate_add(NumericUpDown2.Value).ToString.Substring(4, 10)
        tmpUpdateTime = D1
        ImportData()
        For i As Integer = 0 To ListView1.Items.Count - 1
            ListView1.Items(i).Checked = False
        Next

        ' Shows the time of this run, converted the same way from the current server time.
        Label18.Text = Thaidate_D_UPDATE(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        Label18.Refresh()

    End Sub

    ''' <summary>
    ''' Only Timer2 is stopped here; Timer1 keeps whatever state it had.
    ''' </summary>
    Private Sub cmdStop2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop2.Click
        Timer2.Stop()
        Timer2.Enabled = False
        cmdStart2.Enabled = True
        cmdStop2.Enabled = False
    End Sub

    ''' <summary>
    ''' Counts the checked files and refuses to run AdjustDataInput until at least one is checked.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim k As Integer = 0
        For Each i As ListViewItem In Me.ListView1.Items
            If i.Checked Then
                k += 1
            End If
        Next

        If k = 0 Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการปรับปรุงข้อมูลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else
            ' The completion message appears after AdjustDataInput returns; nothing here checks
            ' its outcome.
            AdjustDataInput()
            MessageBox.Show("ปรับปรุงข้อมูลเสร็จเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' One checkbox masks or shows all four connection fields together; CheckBox2 does not change
    ''' any other field.
    ''' </summary>
    Private Sub CheckBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        If CheckBox2.Checked = True Then
            txtDatabaseName.UseSystemPasswordChar = True
            txtHost.UseSystemPasswordChar = True
            txtPort.UseSystemPasswordChar = True
            txtUserID.UseSystemPasswordChar = True

        Else
            txtDatabaseName.UseSystemPasswordChar = False
            txtHost.UseSystemPasswordChar = False
            txtPort.UseSystemPasswordChar = False
            txtUserID.UseSystemPasswordChar = False
        End If
    End Sub
End Class
