' Lets the user find newborn records that other service units saved for the same person and copy
' one into the local unit's data. Loading the form builds the list columns and starts a timer. Its
' first tick runs contest once: it reads connection settings from l_config_mypcu_pro, points
' ClsDataAccess3 at that server, and calls CheckData, which fills ListView2 through DisplayData2.
' The print button then copies the one checked record into m_newborn under vHcode and closes the
' form.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Public Class frmNewbornOther

    Private Sub frmNewbornOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView2
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่บันทึก", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่คลอด", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Loading is deferred to the timer so the form can appear before the remote query runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Setting the interval here has no further effect, because the timer is disabled at the
        ' end of this same first tick.
        Timer1.Interval = 100
        contest()
        Timer1.Enabled = False
    End Sub

    Private Sub contest()

        Cursor.Current = Cursors.WaitCursor

        Dim Lc_Dtset As DataSet
        Dim vHost As String = ""
        Dim VUser As String = ""
        Dim VPass As String = ""
        Dim VPort As String = ""
        Dim vDBName As String = ""

        ' Only the settings row with ROWID '01' is used. If that row is missing, nothing connects
        ' and the list stays empty.
        Lc_Dtset = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If Lc_Dtset.Tables(0).Rows.Count > 0 Then
            vHost = Lc_Dtset.Tables(0).Rows(0).Item("HOST")
            VUser = Lc_Dtset.Tables(0).Rows(0).Item("USERNAME")
            VPass = Lc_Dtset.Tables(0).Rows(0).Item("PASSWORD")
            VPort = Lc_Dtset.Tables(0).Rows(0).Item("PORT")
            vDBName = Lc_Dtset.Tables(0).Rows(0).Item("DATABASENAME")

            ' These shared fields must be set before getDB_Conn_db3 is called, since that
            ' connection is what ClsBusiness3 queries in CheckData.
            ClsDataAccess3.G_DBIPServer3 = vHost
            ClsDataAccess3.G_DBPortServer3 = VPort
            ClsDataAccess3.G_DBUserName3 = VUser
            ClsDataAccess3.G_DBPassword3 = VPass
            ClsDataAccess3.G_DBName3 = vDBName

            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                    CheckData()
                End If
            Catch ex As Exception

            End Try

        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns a field into text for use inside a single-quoted SQL literal. Nothing and DBNull both
    ''' become an empty string, and any other value goes through MySqlHelper.EscapeString.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return MySqlHelper.EscapeString(CStr(value))
    End Function

    Private Sub CheckData()
        Dim Lc_DtSet As DataSet

        ' Joins newborn rows to their person rows by HOSPCODE and PID. It keeps rows from units
        ' other than vHcode where the CID equals proCID and that CID is also registered at vHcode.
        Lc_DtSet = ClsBusiness3.Lc_Business3.SELECT_TABLE(" A.HOSPCODE,A.BDATE,A.BWEIGHT ", _
                                             "m_newborn A JOIN m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", _
                                             " WHERE A.HOSPCODE <> '" & SqlText(vHcode) & "' AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & SqlText(vHcode) & "') " & _
                                             "AND CID  = '" & SqlText(proCID) & "' ")
        If Lc_DtSet.Tables(0).Rows.Count > 0 Then
            DisplayData2(Lc_DtSet)
            ' The count is shown with thousands separators, so a count of 1234 displays as
            ' "1,234".
            Label17.Text = "จำนวน " & Lc_DtSet.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            ' The copy button is enabled only when at least one foreign record was found.
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim row As String() = Nothing
        Dim dr As DataRow
        Dim item1 As ListViewItem
        Dim vHospCode As String = ""
        Dim vHospName As String = ""
        Dim vDiagnote As String = ""
        Dim vChiefcomp As String = ""
        Dim vTreatmentCode As String = ""
        Dim vPID As String = ""
        Dim vHN As String = ""
        Dim vDateReport As String = ""
        Dim vTime As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The item's own text is the raw HOSPCODE. cmdPrintReport1_Click reads it back
                ' through SubItems(0) to find the source record.
                item1 = ListView2.Items.Add(dr("HOSPCODE"))
                item1.SubItems.Add(dr("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("HOSPCODE")))
                ' BDATE is expected as eight digits, year then month and day. Adding 543 to the
                ' first four digits converts them to a number, so the year is shifted by 543 while
                ' the month and day digits are kept. The result is then parsed and shown as day,
                ' short month name and year.
                If dr("BDATE") <> "" Then
                    item1.SubItems.Add(Date.ParseExact((dr("BDATE").ToString.Substring(0, 4) + 543) & dr("BDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization. _
                CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    item1.SubItems.Add("")
                End If

                item1.SubItems.Add(dr("BWEIGHT"))

                ' Shades every other row: items with index 0, 2, 4 and so on get a MintCream
                ' background.
                If item1.Index Mod 2 = 0 Then
                    item1.BackColor = Color.MintCream
                End If
            Next

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vHospCode & vTreatmentCode, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        Dim numchk As Integer = 0
        For Each vitem As ListViewItem In ListView2.Items
            If vitem.Checked Then
                numchk += 1
            End If
        Next
        ' Only one record may be copied per run. Two or more checked items stop the copy before
        ' anything is written.
        If numchk > 1 Then
            MessageBox.Show("กรุณาเลือกนำเข้าแค่ 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        Dim Lc_Date As String
        Dim chk As String = ""
        Dim PayType As String = ""
        ' Subtracts 543 from the first four characters of the server time string and appends the
        ' next ten characters. The resulting text is stored as D_UPDATE.
        Lc_Date = (ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        For Each vitem As ListViewItem In ListView2.Items
            If vitem.Checked Then
                Dim vOtherHcode As String = ""
                Dim mDtset As DataSet

                vOtherHcode = vitem.SubItems(0).Text
                ' Fetches the full newborn and person row for proCID at the checked unit. Only the
                ' first returned row is copied.
                mDtset = ClsBusiness3.Lc_Business3.SELECT_TABLE(" * ", _
                                                  " m_newborn a JOIN m_person b ON(a.PID = b.PID AND a.HOSPCODE = b.HOSPCODE) ", _
                                                  " WHERE b.CID = '" & SqlText(proCID) & "' AND a.HOSPCODE = '" & SqlText(vOtherHcode) & "' ")

                If mDtset.Tables(0).Rows.Count > 0 Then

                    ' The value list matches the column list by position. HOSPCODE, PID and MPID
                    ' take vHcode, NewbornPID and mPID instead of the source values, and USER_REC
                    ' and STATUS_AF get vUSERID and '2'. The remaining birth fields are copied
                    ' from the source row.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_newborn (HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT," & _
                                            "D_UPDATE,USER_REC,STATUS_AF)", _
                                            "'" & SqlText(vHcode) & "','" & SqlText(NewbornPID) & "','" & SqlText(mPID) & "','" & SqlText(mDtset.Tables(0).Rows(0)("GRAVIDA")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("GA")) & "','" & SqlText(mDtset.Tables(0).Rows(0)("BDATE")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("BTIME")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("BPLACE")) & "','" & SqlText(mDtset.Tables(0).Rows(0)("BHOSP")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("BIRTHNO")) & "','" & SqlText(mDtset.Tables(0).Rows(0)("BTYPE")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("BDOCTOR")) & "','" & SqlText(mDtset.Tables(0).Rows(0)("BWEIGHT")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("ASPHYXIA")) & "','" & SqlText(mDtset.Tables(0).Rows(0)("VITK")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("TSH")) & "','" & _
                                            SqlText(mDtset.Tables(0).Rows(0)("TSHRESULT")) & "','" & Lc_Date & "','" & SqlText(vUSERID) & "','2'")
                End If
            End If
        Next

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' The form closes after the confirmation message.
        Me.Close()
    End Sub
End Class
