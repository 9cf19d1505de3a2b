''' <summary>
''' Lists drug stock from a second database and, for a chosen drug, its lots with expiry warnings.
''' On load the form builds the columns of both lists, then contest copies connection settings from
''' config row '01' into ClsDataAccess3 and enables cmdProcess only if the connection test passes.
''' cmdProcess fills ListView1 with one row per DIDSTD, showing either total received from n_drug_in
''' or remaining stock from n_drug_out. Selecting a row in ListView1 loads that drug's lots from
''' n_drug_in into ListView2, coloured by how near expiry they are. Label44 holds the selected drug
''' name and is cleared on load and on each process.
''' </summary>
Public Class frmDrugOnlineCheck

    Private Sub frmDrugOnlineCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Label44.Text = ""

        With ListView1

            ' Column order must match the order in which DisplayData adds subitems: code, name,
            ' amount, unit.
            .Columns.Add("รหัส 24 หลัก", 200, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 120, HorizontalAlignment.Center)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2

            .Columns.Add("หน่วยบริการ", 200, HorizontalAlignment.Left)
            .Columns.Add("LOT No.", 80, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 120, HorizontalAlignment.Center)
            ' Zero-width column that holds the raw DATE_EXPIRED value next to the formatted expiry
            ' date before it.
            .Columns.Add("DATE_EXPIRED", 0, HorizontalAlignment.Center)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 120, HorizontalAlignment.Center)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        contest()

    End Sub

    Private Sub contest()

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim _host2 As String = ""
        Dim _username2 As String = ""
        Dim _password2 As String = ""
        Dim _port2 As String = ""
        Dim _databasename2 As String = ""

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")

        ' With no row '01', the connection settings are left untouched and cmdProcess keeps
        ' whatever Enabled state it already had.
        If ds.Tables(0).Rows.Count > 0 Then
            _host2 = ds.Tables(0).Rows(0)("HOST")
            _username2 = ds.Tables(0).Rows(0)("USERNAME")
            _password2 = ds.Tables(0).Rows(0)("PASSWORD")
            _port2 = ds.Tables(0).Rows(0)("PORT")
            _databasename2 = ds.Tables(0).Rows(0)("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = _host2
            ClsDataAccess3.G_DBPortServer3 = _port2
            ClsDataAccess3.G_DBUserName3 = _username2
            ClsDataAccess3.G_DBPassword3 = _password2
            ClsDataAccess3.G_DBName3 = _databasename2

            Try

                ' A false result or any exception disables cmdProcess, so the stock queries can
                ' only be started after a successful connection test.
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then

                    cmdProcess.Enabled = True

                Else

                    cmdProcess.Enabled = False

                End If

            Catch ex As Exception
                cmdProcess.Enabled = False
            End Try

        End If

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        Label44.Text = ""

        Dim SortData As String = ""
        Dim rsC As DataSet

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' RadioButton1 sorts by drug name ascending; any other choice sorts descending.
        If RadioButton1.Checked = True Then

            SortData = " ORDER BY DNAME"

        Else

            SortData = " ORDER BY DNAME DESC"

        End If


        ' RadioButton4 sums everything received per code; otherwise each code's remaining stock is
        ' the sum of AMOUNT less USED from n_drug_out.
        If RadioButton4.Checked = True Then

            rsC = ClsBusiness3.Lc_Business3.SELECT_TABLE("DIDSTD,DNAME,SUM(AMOUNT) AS S_AMOUNT,UNIT", "n_drug_in", " WHERE CHARGEITEM IN('03','04','17') GROUP BY DIDSTD " & SortData & "")

        Else
            rsC = ClsBusiness3.Lc_Business3.SELECT_TABLE("DIDSTD,DNAME,SUM((AMOUNT+0)-(USED+0)) AS S_AMOUNT,UNIT", "n_drug_out", " WHERE CHARGEITEM IN('03','04','17') GROUP BY DIDSTD " & SortData & "")

        End If

        If rsC.Tables(0).Rows.Count > 0 Then

            DisplayData(rsC)

            ' The count is shown with thousands separators, so 1234 rows reads as 1,234.
            Label2.Text = "จำนวน " & rsC.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

        Else

            ListView2.Items.Clear()

            Label2.Text = "จำนวน 0 รายการ"

        End If

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim itmx As ListViewItem
        Dim DR As DataRow
        Dim data1() As String = Nothing

        Try

            Dim i As Integer

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1

                DR = ds.Tables(0).Rows(i)
                itmx = ListView1.Items.Add(DR("DIDSTD"))
                itmx.SubItems.Add(DR("DNAME"))
                ' CInt rounds a fractional sum to the nearest whole number, with ties going to the
                ' even number.
                itmx.SubItems.Add(CInt(DR("S_AMOUNT")).ToString("#,##0"))
                ' The stored unit code is turned into a unit name for display.
                itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(DR("UNIT")))

                ' Index is zero-based, so the first, third, fifth and later odd-numbered rows get
                ' the tint.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If

            Next i

            ListView1.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click

        Call ListView1Action()

    End Sub

    Private Sub ListView1Action()

        Dim itmx As ListViewItem
        Dim CUID As String = ""
        Dim rsT As DataSet

        ' Only the last selected item's code and name survive the loop. With nothing selected,
        ' CUID stays empty and the lookup still runs with an empty code.
        For nn As Integer = 0 To ListView1.SelectedItems.Count - 1

            itmx = ListView1.SelectedItems(nn)

            CUID = itmx.SubItems(0).Text()

            Label44.Text = itmx.SubItems(1).Text()

        Next

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Backslashes and single quotes in the code are doubled so the value stays inside the
        ' quoted SQL literal. Lots are listed from the earliest expiry.
        rsT = ClsBusiness3.Lc_Business3.SELECT_TABLE("HOSPCODE,DIDSTD,DNAME,AMOUNT,UNIT,LOT_NO,DATE_EXPIRED", "n_drug_in", " WHERE DIDSTD = '" & CUID.Replace("\", "\\").Replace("'", "''") & "' ORDER BY DATE_EXPIRED ")

        If rsT.Tables(0).Rows.Count > 0 Then

            DisplayData2(rsT)

        Else

            ListView2.Items.Clear()

        End If

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim itmx As ListViewItem
        Dim DR As DataRow
        Dim data1() As String = Nothing

        Try

            Dim i As Integer
            Dim MYDATE As String

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1

                DR = ds.Tables(0).Rows(i)
                ' The hospital code is turned into a hospital name for the first column.
                itmx = ListView2.Items.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(DR("HOSPCODE")))
                itmx.SubItems.Add(DR("LOT_NO"))

                If IsDBNull(DR("DATE_EXPIRED")) = False Then
                    ' The first four characters are converted to a number and increased by 543.
                    ' The remaining MMdd characters are then appended, and the result is parsed as
                    ' yyyyMMdd in the current culture and shown as "d MMM yyyy". A value shorter
                    ' than eight characters, or one that is not a date, throws, and the Catch
                    ' reports it and stops filling at that row.
                    itmx.SubItems.Add(Date.ParseExact(DR("DATE_EXPIRED").ToString.Substring(0, 4) + 543 & DR("DATE_EXPIRED").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    itmx.SubItems.Add(DR("DATE_EXPIRED"))
                Else
                    ' Rows with no expiry show "-" and an empty raw column. They are skipped by
                    ' the colour checks below and keep the alternating tint.
                    itmx.SubItems.Add("-")
                    itmx.SubItems.Add("")
                End If

                itmx.SubItems.Add(CInt(DR("AMOUNT")).ToString("#,##0"))
                itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(DR("UNIT")))

                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If

                'แจ้งเตือน ก่อน 6 เดือน : แจ้งเตือน ก่อน 3 เดือน
                MYDATE = Date.Now.AddMonths(3).ToString("yyyyMMdd")

                If IsDBNull(DR("DATE_EXPIRED")) = False Then

                    ' Today is shifted back 543 years before formatting, which mirrors the +543
                    ' used for display, so it is compared as an eight-digit number against the
                    ' stored value. The checks run from the nearest cutoff outward and the first
                    ' match wins. Already expired lots are pink, those expiring within three
                    ' months are orange, and those within six months are yellow. Later lots keep
                    ' the alternating tint.
                    If CInt(DR("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).ToString("yyyyMMdd")) Then

                        itmx.BackColor = Color.LightPink

                    ElseIf CInt(DR("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).AddMonths(3).ToString("yyyyMMdd")) Then

                        itmx.BackColor = Color.Orange


                    ElseIf CInt(DR("DATE_EXPIRED")) <= CInt(Date.Now.AddYears(-543).AddMonths(6).ToString("yyyyMMdd")) Then

                        itmx.BackColor = Color.Yellow

                    End If

                End If

            Next i

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This also fires on deselection. Together with the Click handler, one click can run the lot
    ''' lookup more than once.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call ListView1Action()
    End Sub
End Class
