''' <summary>
''' Lists postnatal visits for the current person and pregnancy that were recorded at other service
''' units, and lets a provider copy the checked visits into the local m_postnatal table. Load builds
''' the grid and starts Timer1, whose tick calls contest. contest reads connection settings from
''' l_config_mypcu_pro and points ClsDataAccess3 at that server. If the connection succeeds,
''' SearchPostNatal queries that server and passes the rows to DisplayData. DisplayData keeps the
''' raw PPCARE, PPRESULT, PPPLACE and BDATE values in zero-width columns 8 to 11, which
''' cmdAncOther_Click reads back by index when saving.
''' </summary>
Public Class frmPostnatalOther

    Private Sub frmPostnatalOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.ListView1 'ListView1
            ' Columns 6 and 8 to 11 have zero width, so they are hidden, and the trailing indexes
            ' match the SubItems indexes that cmdAncOther_Click reads, so reordering these columns
            ' changes what gets saved.
            .Columns.Add("", 20, HorizontalAlignment.Center) '0
            .Columns.Add("ครรภ์ที่", 60, HorizontalAlignment.Center) '1
            .Columns.Add("วันที่คลอด", 120, HorizontalAlignment.Center) '2
            .Columns.Add("วันที่เยี่ยม", 120, HorizontalAlignment.Center) '3
            .Columns.Add("จำนวนวัน", 60, HorizontalAlignment.Right) '4
            .Columns.Add("ผลการเยี่ยม", 60, HorizontalAlignment.Center) '5
            .Columns.Add("ผู้เยี่ยม/ผู้บันทึก", 0, HorizontalAlignment.Left) '6
            .Columns.Add("หน่วยบริการ", 150, HorizontalAlignment.Left) '7
            .Columns.Add("PPCARE", 0, HorizontalAlignment.Center) '8
            .Columns.Add("PPRESULT", 0, HorizontalAlignment.Left) '9
            .Columns.Add("PPPLACE", 0, HorizontalAlignment.Left) '10
            .Columns.Add("BDATE", 0, HorizontalAlignment.Left) '11

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The search runs from the timer rather than here, so Load can finish and the form can
        ' appear before the remote query runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        Call contest()
        ' Disabling the timer after contest returns limits the search to a single tick.
        Timer1.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub contest()

        Dim dsConfig As DataSet
        Dim pHost As String = ""
        Dim pUsername As String = ""
        Dim pPassword As String = ""
        Dim pPort As String = ""
        Dim pDBName As String = ""

        ' Only the config row with ROWID '01' is used; when it is missing, no search runs and the
        ' list and count label keep their designer state.
        dsConfig = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If dsConfig.Tables(0).Rows.Count > 0 Then
            pHost = (dsConfig.Tables(0).Rows(0)("HOST"))
            pUsername = (dsConfig.Tables(0).Rows(0)("USERNAME"))
            pPassword = (dsConfig.Tables(0).Rows(0)("PASSWORD"))
            pPort = (dsConfig.Tables(0).Rows(0)("PORT"))
            pDBName = (dsConfig.Tables(0).Rows(0)("DATABASENAME"))

            ' The settings are written into ClsDataAccess3's shared fields before connecting,
            ' because getDB_Conn_db3 takes no arguments and connects with whatever those fields
            ' hold.
            ClsDataAccess3.G_DBIPServer3 = pHost
            ClsDataAccess3.G_DBPortServer3 = pPort
            ClsDataAccess3.G_DBUserName3 = pUsername
            ClsDataAccess3.G_DBPassword3 = pPassword
            ClsDataAccess3.G_DBName3 = pDBName


            ' A connection or query failure is swallowed here, leaving the list empty and showing
            ' no message.
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then

                    Call SearchPostNatal()
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub SearchPostNatal()

        Dim dsp As DataSet
        ' The join pairs each visit with its person inside the same HOSPCODE, and the person is
        ' matched on ModEnCrypt.Encode(vCID), so CID must be stored in that encoded form; PPPLACE
        ' <> vHcode drops visits made at this unit, and the newest PPCARE comes first.
        dsp = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "m_postnatal a JOIN m_person b ON(a.PID = b.PID AND a.HOSPCODE = b.HOSPCODE) ", " WHERE CID = '" & ModEnCrypt.Encode(vCID) & "' AND GRAVIDA = '" & sGRAVIDA & "' " & _
                                    " AND PPPLACE <> '" & vHcode & "' ORDER BY PPCARE DESC ")

        If dsp.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsp)
            Label51.Text = "จำนวน " & dsp.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label51.Text = "จำนวน 0 รายการ"
        End If

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)

        Dim row As DataRow

        Dim item As ListViewItem
        Dim result As String = ""
        Dim sdatenow As String = ""

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()


            For ic As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                row = ds.Tables(0).Rows(ic)

                item = ListView1.Items.Add(row("ROWID"))

                If Not IsDBNull(row("GRAVIDA")) Then
                    item.SubItems.Add(row("GRAVIDA"))
                Else
                    item.SubItems.Add("-")
                End If

                If row("BDATE") <> "" Then
                    ' The stored year gets 543 added before parsing with the current culture's
                    ' calendar; for example, 20230115 becomes 25660115 and is then shown as day,
                    ' short month name and year.
                    Dim date1 As Date = Date.ParseExact((CDbl(row("BDATE").ToString.Substring(0, 4)) + 543) & row("BDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    item.SubItems.Add(date1.ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If

                If row("PPCARE") <> "" Then
                    Dim date1 As Date = Date.ParseExact((CDbl(row("PPCARE").ToString.Substring(0, 4)) + 543) & row("PPCARE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    item.SubItems.Add(date1.ToString("d MMM yyyy"))
                Else
                    item.SubItems.Add("")
                End If

                ' Both dates are shifted the same way before the gap is taken, and an empty or
                ' malformed BDATE makes Substring or ParseExact throw, so the cell shows "-".
                If row("PPCARE") <> "" Then
                    Try

                        Dim dt1 As String = (CDbl(row("BDATE").ToString.Substring(0, 4)) + 543) & row("BDATE").ToString.Substring(4, 4)
                        Dim dt2 As String = (CDbl(row("PPCARE").ToString.Substring(0, 4)) + 543) & row("PPCARE").ToString.Substring(4, 4)

                        Dim date1 As Date = Date.ParseExact(dt1, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim date2 As Date = Date.ParseExact(dt2, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim ts As TimeSpan = date2 - date1

                        ' The TimeSpan becomes a date counted from 1 January of year 1, and
                        ' DayOfYear minus one gives the days: BDATE 20230115 and PPCARE 20230122
                        ' give 7 days, 8 January of year 1, and a result of 7. The count restarts
                        ' after 365 days, and a visit before delivery gives negative ticks, which
                        ' New Date rejects, so "-" is shown.
                        Dim dateV As Date = New Date(ts.Ticks)
                        result = (dateV.DayOfYear - 1)
                    Catch ex As Exception
                        result = "-"
                    End Try
                    item.SubItems.Add(result)
                Else
                    item.SubItems.Add("")
                    result = ""
                End If

                If row("PPRESULT") <> "" Then
                    ' Codes 1, 2 and 9 map to normal, abnormal and unknown; any other code adds no
                    ' sub-item.
                    Select Case row("PPRESULT")
                        Case "1" : item.SubItems.Add("ปกติ")
                        Case "2" : item.SubItems.Add("ผิดปกติ")
                        Case "9" : item.SubItems.Add("ไม่ทราบ")
                    End Select
                Else
                    item.SubItems.Add("")
                End If

                If Not IsDBNull(row("PROVIDER")) Then
                    item.SubItems.Add(row("PROVIDER"))
                Else
                    item.SubItems.Add("")
                End If
                If Not IsDBNull(row("PPPLACE")) Then
                    ' PPPLACE is shown as a hospital name, with one extra lookup through
                    ' ClsBusiness for each row.
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CStr(row("PPPLACE"))))
                Else
                    item.SubItems.Add("")
                End If

                ' The raw values go into the hidden columns so the save handler can reuse them
                ' unformatted.
                item.SubItems.Add(row("PPCARE"))
                item.SubItems.Add(row("PPRESULT"))
                item.SubItems.Add(row("PPPLACE"))
                item.SubItems.Add(row("BDATE"))

                ' Shading rows with an even index gives the list alternating colours.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.AliceBlue

                End If

            Next

            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any failure stops filling the remaining rows and reports the exception text.
            MessageBox.Show(ex.Message, "Error002 CID-" & sdatenow, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdAncOther_Click(sender As Object, e As EventArgs) Handles cmdAncOther.Click
        Dim sdatenow As String

        ' Saving requires vPROVIDER_ID because it is written into PROVIDER on each new row.
        If vPROVIDER_ID = "" Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากไม่ใช่ผู้ให้บริการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' D_UPDATE takes 543 off the first four characters of MySQL_Sysdate's text and appends the
        ' next ten characters; for example, a text starting with 2566 yields the year 2023.
        sdatenow = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Dim t As ListViewItem
        Dim dsCheck As DataSet
        Dim BDATE As String = ""
        Dim PPCARE As String = ""
        Dim PPRESULT As String = ""
        Dim PPPLACE As String = ""
        For Each t In ListView1.Items
            If t.Checked = True Then

                BDATE = ""
                PPCARE = ""
                PPRESULT = ""
                PPPLACE = ""


                ' The values come from the hidden columns and are escaped because they are
                ' concatenated into the SQL text below.
                PPCARE = MySql.Data.MySqlClient.MySqlHelper.EscapeString(t.SubItems(8).Text)
                PPRESULT = MySql.Data.MySqlClient.MySqlHelper.EscapeString(t.SubItems(9).Text)
                PPPLACE = MySql.Data.MySqlClient.MySqlHelper.EscapeString(t.SubItems(10).Text)
                BDATE = MySql.Data.MySqlClient.MySqlHelper.EscapeString(t.SubItems(11).Text)

                ' The check and the insert go through ClsBusiness, not the ClsBusiness3 server the
                ' list came from. A visit already stored for this pPID, pregnancy, PPCARE and
                ' PPPLACE with STATUS_AF other than 8 is skipped, so saving twice adds nothing.
                dsCheck = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_postnatal ", " WHERE PID = '" & pPID & "'" & _
                                                   " AND GRAVIDA = '" & sGRAVIDA & "' AND PPCARE = '" & PPCARE & "' AND PPPLACE = '" & PPPLACE & "' AND STATUS_AF <> '8'")
                'ผู้เยี่ยมไปรับบริการที่อื่น
                If dsCheck.Tables(0).Rows.Count = 0 Then
                    ' New rows take this unit's vHcode as HOSPCODE but keep the other unit's
                    ' PPPLACE, and STATUS_AF is set to 2.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_postnatal (HOSPCODE,PID,BDATE,PPCARE,GRAVIDA,PPRESULT,PPPLACE,PROVIDER,D_UPDATE,USER_REC,STATUS_AF)", "'" & vHcode & "','" & _
                            pPID & "','" & BDATE & "','" & PPCARE & "','" & sGRAVIDA & "','" & PPRESULT & "','" & PPPLACE & "','" & _
                            vPROVIDER_ID & "','" & sdatenow & "','" & vUSERID & "','2'")

                End If

            End If
        Next

        ' The confirmation appears whenever the loop ends, even if nothing was checked or every
        ' checked row already existed.
        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
End Class
