' Shows the value of medical stock held by each service unit and lets the user drill into one
' unit's items. The global vRxOnline flag decides whether the outside or the inside store table is
' read. Loading builds the list columns, then contest copies connection settings into
' ClsDataAccess3 and arms Timer1 only if that connection opens. The first tick runs CheckData
' once, which sums cost per HOSPCODE and passes the rows to DisplayData to fill ListView1 and add
' a total row. Clicking a unit or a radio button calls ShowData2, which reads that unit's items by
' charge group and passes them to DisplayData2 for ListView2.
Imports Microsoft.Reporting.WinForms

Public Class frmDrugOnlineCostDrugIn
    ''' <summary>
    ''' Holds the HOSPCODE read from the hidden first column of the clicked ListView1 row; ShowData2
    ''' filters on it, and it starts empty.
    ''' </summary>
    Dim tmpDIDSTD As String = ""
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Receives the report table built in DisplayData and is refilled on each refresh.
    ''' </summary>
    Dim dsRpt2 As New DataSet
    Private tmpUpdate As String = ""
    Private CurrentReportDataSource As Object = New ReportDataSource

    Private Sub frmDrugOnlineCostDrugIn_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only "1" selects the outside store title; any other value gets the inside title, which
        ' matches the table CheckData picks.
        If vRxOnline = "1" Then
            Label3.Text = "แสดงมูลค่าเวชภัณฑ์ คลังภายนอก"
        Else
            Label3.Text = "แสดงมูลค่าเวชภัณฑ์ คลังภายใน"
        End If
        With ListView1
            ' Width 0 hides the code column but keeps it as SubItems(0), which the click handler
            ' reads back.
            .Columns.Add("HCODE", 0, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการ", 200, HorizontalAlignment.Left)
            .Columns.Add("มูลค่ายา", 100, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าเวชภัณฑ์ไม่ใช่ยา", 100, HorizontalAlignment.Right)
            .Columns.Add("รวม", 100, HorizontalAlignment.Right)
            .Columns.Add("ข้อมูลวันที่", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            .Columns.Add("รหัส 24 หลัก", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 120, HorizontalAlignment.Center)
            .Columns.Add("LOT No.", 80, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 120, HorizontalAlignment.Center)
            ' Hidden column that keeps the raw stored expiry value beside the formatted one.
            .Columns.Add("DATE_EXPIRED", 0, HorizontalAlignment.Center)
            .Columns.Add("ราคาทุน", 120, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าทุน", 120, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Data is not loaded here; contest arms Timer1 only after a connection is confirmed.
        contest()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Timer1 acts as a one-shot. The load runs after Load has returned, and the timer is
        ' switched off after one pass, so the interval set here only matters if the timer is
        ' enabled again.
        Timer1.Interval = 100
        CheckData()
        Timer1.Enabled = False
    End Sub
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor

        Dim objDataSet As DataSet
        Dim vHost As String = ""
        Dim vUsername As String = ""
        Dim vPassword As String = ""
        Dim vPort As String = ""
        Dim vDb As String = ""

        ' Only the config row with ROWID '01' is used. If that row is missing, nothing is
        ' connected, the timer stays off and both lists stay empty.
        objDataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If objDataSet.Tables(0).Rows.Count > 0 Then
            vHost = CStr(objDataSet.Tables(0).Rows(0).Item("HOST"))
            vUsername = CStr(objDataSet.Tables(0).Rows(0).Item("USERNAME"))
            vPassword = CStr(objDataSet.Tables(0).Rows(0).Item("PASSWORD"))
            vPort = CStr(objDataSet.Tables(0).Rows(0).Item("PORT"))
            vDb = CStr(objDataSet.Tables(0).Rows(0).Item("DATABASENAME"))

            ' These shared settings must be set before getDB_Conn_db3 is called, and every later
            ' ClsBusiness3 query depends on them.
            ClsDataAccess3.G_DBIPServer3 = vHost
            ClsDataAccess3.G_DBPortServer3 = vPort
            ClsDataAccess3.G_DBUserName3 = vUsername
            ClsDataAccess3.G_DBPassword3 = vPassword
            ClsDataAccess3.G_DBName3 = vDb


            Try
                ' A false result and an exception both leave the timer off, so a failed connection
                ' shows no data and no error message.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    Timer1.Enabled = True
                Else
                    Timer1.Enabled = False
                End If

            Catch ex As Exception
                Timer1.Enabled = False

            End Try


        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub CheckData()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        If vRxOnline = "1" Then
            ' Codes 03, 04 and 17 sum into DRUG1, code 10 into DRUG2, and all four into DRUG3, so
            ' DRUG3 equals DRUG1 plus DRUG2 for each unit. Rows with any other code add nothing to
            ' the three sums.
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,D_UPDATE,SUM(CASE WHEN CHARGEITEM IN('04','03','17') THEN COST ELSE 0 END) AS DRUG1,SUM(CASE WHEN CHARGEITEM  IN('10') THEN COST ELSE 0 END) AS DRUG2,SUM(CASE WHEN CHARGEITEM IN('04','03','17','10') THEN COST ELSE 0 END) AS DRUG3", "n_drug_out ", " GROUP BY HOSPCODE ")
        Else
            ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,D_UPDATE,SUM(CASE WHEN CHARGEITEM IN('04','03','17') THEN COST ELSE 0 END) AS DRUG1,SUM(CASE WHEN CHARGEITEM  IN('10') THEN COST ELSE 0 END) AS DRUG2,SUM(CASE WHEN CHARGEITEM IN('04','03','17','10') THEN COST ELSE 0 END) AS DRUG3", "n_drug_in ", " GROUP BY HOSPCODE ")
        End If
        ' An empty result clears ListView1, which also removes any earlier total row.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim vcolor() As String = Nothing
        Dim vGRAPH_COL_HEAD1 As Long = 0
        Dim vGRAPH_COL_HEAD2 As Long = 0
        Dim vGRAPH_COL_HEAD3 As Long = 0
        Dim vGRAPH_COL_DATA1 As Integer = 0
        Dim vGRAPH_COL_DATA2 As Integer = 0
        Dim vGRAPH_COL_DATA3 As Integer = 0
        Dim vGRAPH_COL_DATA4 As Integer = 0
        Dim vGRAPH_COL_DATA5 As Integer = 0
        Dim vGRAPH_COL_DATA6 As Integer = 0
        Dim k As Integer = 0
        Dim i As Integer = 0
        Dim vHOSPNAME As String = ""

        ' All 15 string columns are defined, but each row fills only FIELD3 to FIELD7.
        Dim dtTable As New DataTable
        Dim CostGroup1, CostGroup2, CostGroup3 As DataColumn
        Dim VGb_Y1, VGb_Y2, VGb_Y3, VGb_Y4, VGb_Y5, VGb_Y6, VGb_Y7, VGb_Y8, VGb_Y9, VGb_Y10, VGb_Y11, VGb_Y12 As DataColumn
        Dim datarowG As DataRow
        dtTable.Clear() 'ลบข้อมูลก่อน

        CostGroup1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        CostGroup2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        CostGroup3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        VGb_Y1 = New DataColumn("FIELD4", Type.GetType("System.String"))
        VGb_Y2 = New DataColumn("FIELD5", Type.GetType("System.String"))
        VGb_Y3 = New DataColumn("FIELD6", Type.GetType("System.String"))
        VGb_Y4 = New DataColumn("FIELD7", Type.GetType("System.String"))
        VGb_Y5 = New DataColumn("FIELD8", Type.GetType("System.String"))
        VGb_Y6 = New DataColumn("FIELD9", Type.GetType("System.String"))
        VGb_Y7 = New DataColumn("FIELD10", Type.GetType("System.String"))
        VGb_Y8 = New DataColumn("FIELD11", Type.GetType("System.String"))
        VGb_Y9 = New DataColumn("FIELD12", Type.GetType("System.String"))
        VGb_Y10 = New DataColumn("FIELD13", Type.GetType("System.String"))
        VGb_Y11 = New DataColumn("FIELD14", Type.GetType("System.String"))
        VGb_Y12 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dtTable.Columns.Add(CostGroup1)
        dtTable.Columns.Add(CostGroup2)
        dtTable.Columns.Add(CostGroup3)
        dtTable.Columns.Add(VGb_Y1)
        dtTable.Columns.Add(VGb_Y2)
        dtTable.Columns.Add(VGb_Y3)
        dtTable.Columns.Add(VGb_Y4)
        dtTable.Columns.Add(VGb_Y5)
        dtTable.Columns.Add(VGb_Y6)
        dtTable.Columns.Add(VGb_Y7)
        dtTable.Columns.Add(VGb_Y8)
        dtTable.Columns.Add(VGb_Y9)
        dtTable.Columns.Add(VGb_Y10)
        dtTable.Columns.Add(VGb_Y11)
        dtTable.Columns.Add(VGb_Y12)
        Try

            Dim objListItem As ListViewItem
            ListView1.Items.Clear()

            For k = 0 To ds.Tables(0).Rows.Count - 1
                Dim rs As DataRow = ds.Tables(0).Rows(k)
                ' Clearing on each pass leaves dsRpt2 holding only the table added after the loop.
                dsRpt2.Tables.Clear()
                Dim NEW_ROW As DataRow = dtTable.NewRow

                objListItem = ListView1.Items.Add(rs("HOSPCODE"))
                ' Each row needs one extra lookup for the unit name, which is shown as the name
                ' followed by the code in brackets.
                vHOSPNAME = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(rs("HOSPCODE")) & " (" & rs("HOSPCODE") & ")"
                objListItem.SubItems.Add(vHOSPNAME)
                ' CLng rounds each amount to a whole number with banker's rounding before it is
                ' shown, so 10.5 shows as 10 and 11.5 shows as 12.
                objListItem.SubItems.Add(CLng(rs("DRUG1")).ToString("#,##0"))
                objListItem.SubItems.Add(CLng(rs("DRUG2")).ToString("#,##0"))
                objListItem.SubItems.Add(CLng(rs("DRUG3")).ToString("#,##0"))
                If Not IsDBNull(rs("D_UPDATE")) Then
                    Try
                        ' Adds 543 to the first four characters and keeps the next ten. For
                        ' example, "20240115083000" becomes "25670115083000", which is then parsed
                        ' as yyyyMMddHHmmss in the current culture. A value shorter than 14
                        ' characters, or one that will not parse, goes to the Catch and shows an
                        ' empty date.
                        objListItem.SubItems.Add((Date.ParseExact(((CDbl(rs("D_UPDATE").ToString.Substring(0, 4)) + 543) & rs("D_UPDATE").ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As Exception
                        objListItem.SubItems.Add("")
                    End Try
                    objListItem.SubItems.Add("")
                Else
                    objListItem.SubItems.Add("")
                End If

                ' Rows at even indexes 0, 2, 4 get the stripe; the total row added after the loop
                ' is never striped.
                If objListItem.Index Mod 2 = 0 Then
                    objListItem.BackColor = Color.MintCream   'แถวคู่
                End If
                ' The totals add the same rounded values that are shown, so the total row equals
                ' the sum of the displayed figures; for example, 10.5 and 11.5 total 22.
                vGRAPH_COL_HEAD1 = vGRAPH_COL_HEAD1 + CLng(rs("DRUG1"))
                vGRAPH_COL_HEAD2 = vGRAPH_COL_HEAD2 + CLng(rs("DRUG2"))
                vGRAPH_COL_HEAD3 = vGRAPH_COL_HEAD3 + CLng(rs("DRUG3"))

                NEW_ROW("FIELD4") = "แสดงข้อมูลผู้สูงอายุแยกตามกลุ่มศักยภาพ (ADL) "
                NEW_ROW("FIELD3") = vHOSPNAME
                NEW_ROW("FIELD5") = rs("DRUG1")
                NEW_ROW("FIELD6") = rs("DRUG2")
                NEW_ROW("FIELD7") = rs("DRUG3")
                dtTable.Rows.Add(NEW_ROW)
            Next
            dsRpt2.Tables.Add(dtTable)

            ' The total row has an empty hidden code, so clicking it queries items for an empty
            ' HOSPCODE.
            objListItem = ListView1.Items.Add("")
            objListItem.SubItems.Add("รวม")
            objListItem.SubItems.Add(vGRAPH_COL_HEAD1.ToString("#,##0"))
            objListItem.SubItems.Add(vGRAPH_COL_HEAD2.ToString("#,##0"))
            objListItem.SubItems.Add(vGRAPH_COL_HEAD3.ToString("#,##0"))


        Catch ex As Exception
            ' On an error the message is shown and ListView1 keeps the rows added so far, with no
            ' total row.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Timer1.Enabled = False
    End Sub
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ' If several rows are selected, the last one's code wins; if none is selected, tmpDIDSTD
        ' keeps its previous value.
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim itemx As ListViewItem
            itemx = ListView1.SelectedItems.Item(i)
            tmpDIDSTD = itemx.SubItems(0).Text
        Next
        ShowData2()
    End Sub

    Private Sub ShowData2()
        Cursor.Current = Cursors.WaitCursor

        Dim objDataSet As DataSet
        Dim SQL As String = ""
        ' Backslashes and single quotes are doubled so the code stays inside the quoted literal
        ' built below.
        Dim vHospCode As String = tmpDIDSTD.Replace("\", "\\").Replace("'", "''")

        ' The filters match the summary sums: the first button uses DRUG1's codes, the second uses
        ' code 10, and the third adds no filter. If no button is checked, SQL stays empty and all
        ' items are shown.
        If RadioButton1.Checked = True Then
            SQL = " AND CHARGEITEM IN('03','04','17')"
        ElseIf RadioButton2.Checked = True Then
            SQL = " AND CHARGEITEM IN('10')"
        ElseIf RadioButton3.Checked = True Then
            SQL = " "
        End If
        ' Here only "0" selects n_drug_in, while CheckData picks n_drug_out only for "1". The
        ' outside table shows AMOUNT minus USED as the quantity still held.
        If vRxOnline = "0" Then
            ' COST+0 forces a numeric sort, so a text column is ordered by value, largest cost
            ' first.
            objDataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,DIDSTD,DNAME,AMOUNT,UNIT,IFNULL(LOT_NO,'') AS LOT_NO,DATE_EXPIRED,COST", "n_drug_in", " WHERE HOSPCODE = '" & vHospCode & "'" & SQL & " ORDER BY COST+0 DESC ")
        Else
            objDataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,DIDSTD,DNAME,(AMOUNT-USED) AS AMOUNT,UNIT,IFNULL(LOT_NO,'') AS LOT_NO,DATE_EXPIRED,COST", "n_drug_out", " WHERE HOSPCODE = '" & vHospCode & "'" & SQL & " ORDER BY COST+0 DESC ")
        End If

        If objDataSet.Tables(0).Rows.Count > 0 Then
            DisplayData2(objDataSet)
        Else
            ListView2.Items.Clear()
        End If

        Cursor.Current = Cursors.Default
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim vcolor() As String = Nothing

        Try
            ListView2.Items.Clear()
            ' BeginUpdate holds off redrawing until the EndUpdate after the loop; an exception
            ' skips past EndUpdate.
            ListView2.BeginUpdate()

            For k = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(k)
                    Dim objListItem As ListViewItem = ListView2.Items.Add(.Item("DIDSTD"))
                    objListItem.SubItems.Add(.Item("DNAME"))
                    objListItem.SubItems.Add(CInt(.Item("AMOUNT")).ToString("#,##0"))
                    objListItem.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(CStr(.Item("UNIT"))))
                    objListItem.SubItems.Add(.Item("LOT_NO"))

                    If Not IsDBNull(.Item("DATE_EXPIRED")) Then
                        ' Adds 543 to the year in the same way as the summary date, with eight
                        ' characters: "20250630" becomes "25680630" and is parsed as yyyyMMdd.
                        objListItem.SubItems.Add((Date.ParseExact(((CDbl(.Item("DATE_EXPIRED").ToString.Substring(0, 4)) + 543) & .Item("DATE_EXPIRED").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)).ToString("d MMM yyyy"))
                        objListItem.SubItems.Add(.Item("DATE_EXPIRED"))
                    Else
                        objListItem.SubItems.Add("-")
                        objListItem.SubItems.Add("")
                    End If

                    ' Unit cost is COST divided by AMOUNT; for example, 1,200 over 40 gives 30.00.
                    ' The value column is COST rounded to a whole number but printed with two
                    ' decimals.
                    objListItem.SubItems.Add((CDbl(.Item("COST") / .Item("AMOUNT"))).ToString("#,##0.00"))
                    objListItem.SubItems.Add((CLng(.Item("COST"))).ToString("#,##0.00"))


                    If objListItem.Index Mod 2 = 0 Then
                        objListItem.BackColor = Color.MintCream   'แถวคู่
                    End If
                    Dim vNowYear As String = ((Date.Now.AddMonths(3).ToString("yyyyMMdd")))
                    'หมดอายุ 3 เดือน
                    If Not IsDBNull(.Item("DATE_EXPIRED")) Then
                        ' The checks run nearest cutoff first and stop at the first match. A row
                        ' turns pink if it expires on or before today, orange within 3 months and
                        ' yellow within 6 months, replacing the stripe. The reference dates are
                        ' moved back 543 years before formatting in the current culture, undoing
                        ' the offset added for display, and are compared as yyyyMMdd integers.
                        If CInt(.Item("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).ToString("yyyyMMdd")) Then
                            objListItem.BackColor = Color.LightPink   'แสดงค่าที่วิกฤติ มีค่าสูง
                        ElseIf CInt(.Item("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).AddMonths(3).ToString("yyyyMMdd")) Then
                            objListItem.BackColor = Color.Orange   'แสดงค่าที่วิกฤติ มีค่าสูง
                        ElseIf CInt(.Item("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).AddMonths(6).ToString("yyyyMMdd")) Then
                            objListItem.BackColor = Color.Yellow  'แสดงค่า  มีค่าปานกลาง

                        End If
                    End If
                End With
            Next
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Each radio button queries the current unit again with its own charge filter.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        ShowData2()
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        ShowData2()
    End Sub

    Private Sub RadioButton3_Click(sender As Object, e As EventArgs) Handles RadioButton3.Click
        ShowData2()
    End Sub


End Class
