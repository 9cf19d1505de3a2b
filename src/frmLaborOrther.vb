' Finds childbirth (labor) records that other hospitals hold for one mother and pregnancy number,
' and lets the user copy one of them into the local m_labor table. Load sets up the list and
' starts Timer1. Its single tick calls contest, which connects to the database named in config row
' '01' and has CheckData refresh the my_labor staging rows for the current proCID and sGRAVIDA. It
' then calls Showdata, which lists the staged rows not yet in m_labor. The save button copies the
' one checked row, adding LMP and EDC from m_prenatal for pPID.
Imports System.Globalization

Imports System.Data
Public Class frmLaborOrther
    Private Sub frmLaborOrther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Column 0 is narrow and holds each row's HOSPCODE, which the save handler reads back as
        ' the key of the source hospital.
        With ListView2
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่บันทึก", 150, HorizontalAlignment.Left)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 120, HorizontalAlignment.Center)
            .Columns.Add("ครรภ์ที่", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่คลอด", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Starting the timer here defers the queries until Load has returned, so the form is shown
        ' before the wait cursor and database work begin.
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The timer is disabled two lines below, so the tick body runs once. Interval only matters
        ' if Timer1 is enabled again.
        Timer1.Interval = 100
        ' contest must finish before Showdata, because Showdata reads the my_labor rows that
        ' contest refreshes.
        contest()
        Timer1.Enabled = False
        Call Showdata()
    End Sub
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor
        Dim ds As Data.DataSet

        Dim sHOST As String = ""
        Dim sUSER As String = ""
        Dim sPASS As String = ""
        Dim sPORT As String = ""
        Dim sDBNAME As String = ""

        ' If config row '01' is missing, no connection is attempted. Showdata then lists whatever
        ' my_labor already holds.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            sHOST = ds.Tables(0).Rows(0).Item("HOST")
            sUSER = ds.Tables(0).Rows(0).Item("USERNAME")
            sPASS = ds.Tables(0).Rows(0).Item("PASSWORD")
            sPORT = ds.Tables(0).Rows(0).Item("PORT")
            sDBNAME = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = sHOST
            ClsDataAccess3.G_DBPortServer3 = sPORT
            ClsDataAccess3.G_DBUserName3 = sUSER
            ClsDataAccess3.G_DBPassword3 = sPASS
            ClsDataAccess3.G_DBName3 = sDBNAME
            ' A failed connection or query is swallowed here, so the list still loads from the
            ' existing staging rows.
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() Then
                    CheckData()
                End If
            Catch ex As Exception
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub CheckData()
        With ClsBusiness3.Lc_Business3
            ' Selects labor rows whose HOSPCODE differs from vHcode, for a CID that also appears
            ' in m_person under vHcode, limited to proCID and sGRAVIDA. This query runs through
            ' ClsBusiness3, while the writes below go through ClsBusinessEntity.
            Dim DsMy As DataSet = .SELECT_TABLE("A.HOSPCODE,CID,GRAVIDA,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN", _
                                                "m_labor A JOIN m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID )", " WHERE A.HOSPCODE <> '" & vHcode & "' AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "') " & _
                                                                       "AND CID  = '" & proCID & "' " & _
                                                                       "AND GRAVIDA = '" & sGRAVIDA & "'")
            ' The delete runs only when the query returns rows. An empty result leaves the earlier
            ' staged rows for this CID and pregnancy in place.
            If DsMy.Tables(0).Rows.Count > 0 Then


                With ClsBusinessEntity.Lc_BusinessEntity
                    ' Clearing first keeps my_labor holding one copy per source row, even when the
                    ' form is opened several times for the same mother.
                    .Delete_table("my_labor", " WHERE CID  = '" & proCID & "' " & _
                                               "AND GRAVIDA = '" & sGRAVIDA & "'")
                    For i As Integer = 0 To DsMy.Tables(0).Rows.Count - 1
                        .Insertm_table("my_labor " & _
                                       "(HOSPCODE,CID,GRAVIDA,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN)", _
                                       "'" & SqlText(DsMy.Tables(0).Rows(i).Item("HOSPCODE")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("CID")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("GRAVIDA")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("BDATE")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("BRESULT")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("BPLACE")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("BHOSP")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("BTYPE")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("BDOCTOR")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("LBORN")) & "'," & _
                                             "'" & SqlText(DsMy.Tables(0).Rows(i).Item("SBORN")) & "'")
                    Next
                End With
            End If
        End With
    End Sub
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim x As Integer = 0
        ' Counts checked items. Only a count above one is rejected. With none checked, the loop
        ' below inserts nothing, yet the success message still shows and the form closes.
        For Each iItem As ListViewItem In ListView2.Items
            If iItem.Checked = True Then
                x = x + 1
            End If
        Next

        If x > 1 Then
            MessageBox.Show("กรุณาเลือกนำเข้าแค่ 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Builds the update stamp from the server date by subtracting 543 from its first four
            ' characters, then appending the next ten characters unchanged. For example, a leading
            ' "2567" becomes 2024. The string must have at least 14 characters, or Substring
            ' throws.
            Dim [cdate] As String = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
            Dim EDC As String = ""
            Dim LMP As String = ""
            For Each iItem2 As ListViewItem In ListView2.Items
                If iItem2.Checked = True Then
                    Dim vSQL As String = ""
                    ' SubItems(0) is the HOSPCODE that DisplayData2 placed in the first column. It
                    ' picks the staged row from that hospital.
                    vSQL = iItem2.SubItems(0).Text

                    ' Takes LMP and EDC from the first m_prenatal row for pPID and this pregnancy,
                    ' skipping rows whose STATUS_AF is '8'. Without a match, both stay empty
                    ' strings and are saved that way.
                    Dim DsMy As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", _
                                             " m_prenatal ", _
                                             " WHERE PID = '" & pPID & "'" & _
                                                 " AND GRAVIDA = '" & sGRAVIDA & "' " & _
                                                 " AND STATUS_AF <> '8' ")
                    If DsMy.Tables(0).Rows.Count > 0 Then
                        EDC = DsMy.Tables(0).Rows(0).Item("EDC")
                        LMP = DsMy.Tables(0).Rows(0).Item("LMP")
                    End If

                    ' The NOT IN clause stops a second insert when m_labor already holds a row for
                    ' this PID and pregnancy that is not STATUS_AF '8'. Only the first matching
                    ' row is used.
                    Dim Ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", _
                                                                 "my_labor A JOIN m_person B ON(A.CID = B.CID)", _
                                                                 " WHERE A.CID = '" & proCID & "'" & _
                                                                 " AND GRAVIDA = '" & sGRAVIDA & "'" & _
                                                                 " AND A.HOSPCODE = '" & SqlText(vSQL) & "'" & _
                                                                 " AND (PID,GRAVIDA) NOT IN(SELECT PID,GRAVIDA FROM m_labor WHERE STATUS_AF <> '8')")
                    If Ds.Tables(0).Rows.Count > 0 Then
                        With ClsBusinessEntity.Lc_BusinessEntity
                            ' The row is saved under the local vHcode rather than the source
                            ' hospital. PID comes from the m_person side of the join, and
                            ' STATUS_AF is fixed at '2'.
                            .Insertm_table("m_labor " & _
                                           "(HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,USER_REC,STATUS_AF)", _
                                           "'" & vHcode & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("PID")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("GRAVIDA")) & "'," & _
                                               "'" & SqlText(LMP) & "'," & _
                                               "'" & SqlText(EDC) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("BDATE")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("BRESULT")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("BPLACE")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("BHOSP")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("BTYPE")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("BDOCTOR")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("LBORN")) & "'," & _
                                               "'" & SqlText(Ds.Tables(0).Rows(0).Item("SBORN")) & "'," & _
                                               "'" & [cdate] & "'," & _
                                               "'" & vUSERID & "','2'")
                        End With
                    End If

                End If
            Next
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()

        End If

    End Sub
    Private Sub Showdata()
        ' Joins staged rows to m_person by CID and drops any PID and pregnancy pair already in
        ' m_labor, so a copied record disappears from the list next time.
        Dim DsMY As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.HOSPCODE,A.PID,HN,A.CID,PRENAME,NAME,LNAME,B.GRAVIDA,B.HOSPCODE,B.BDATE", _
                                      "m_person A JOIN my_labor B ON(A.CID = B.CID) ", _
                                      " WHERE (A.PID,B.GRAVIDA) NOT IN(SELECT PID,GRAVIDA FROM m_labor WHERE STATUS_AF <> '8' ) AND A.CID  = '" & proCID & "' " & _
                                            "AND B.GRAVIDA = '" & sGRAVIDA & "'" & _
                                      " ORDER BY A.HOSPCODE")
        If DsMY.Tables(0).Rows.Count > 0 Then
            DisplayData2(DsMY)
            ' "#,##0" adds group separators, so 1234 rows shows as "1,234".
            Me.Label17.Text = "จำนวน " & DsMY.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            ' The save button is enabled only when at least one candidate row exists.
            cmdPrintReport1.Enabled = True
        Else
            ListView2.Items.Clear()
            Me.Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Turns Nothing or DBNull into an empty string. Otherwise it doubles each backslash and each
    ''' single quote, so O'Ne\il becomes O''Ne\\il, before the value is placed between quotes in SQL
    ''' text.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' Fills ListView2 from the Showdata result in the column order set up in Load. Any exception
    ''' stops the fill and shows its message in a box.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Const hPROC As String = "Error002 "
        Dim item1 As ListViewItem
        Dim DTRow As DataRow
        Dim xError1 As String = ""
        Dim xError2 As String = ""
        Dim NAME_PRENAME As String = ""
        Dim N4 As String = ""
        Dim N5 As String = ""

        Try
            With ListView2
                .Items.Clear()
                ' BeginUpdate holds back repainting while rows are added, until EndUpdate below.
                .BeginUpdate()
                For index As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    DTRow = ds.Tables(0).Rows(index)
                    item1 = .Items.Add(DTRow("HOSPCODE"))

                    item1.SubItems.Add(DTRow("HOSPCODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(DTRow("HOSPCODE")))
                    item1.SubItems.Add(DTRow("PID"))

                    ' A null HN is shown as "-" so the columns stay aligned.
                    If Not IsDBNull(DTRow("HN")) Then
                        item1.SubItems.Add(DTRow("HN"))
                    Else
                        item1.SubItems.Add("-")
                    End If

                    If Not IsDBNull(DTRow("CID")) Then
                        ' If Decode throws, the cell gets an error text instead, and the rest of
                        ' the row is still built.
                        Try
                            item1.SubItems.Add(Decode(DTRow("CID")))
                            N5 = Decode(DTRow("CID"))
                        Catch ex As Exception
                            item1.SubItems.Add("ข้อมูลผิดพลาด")
                            N5 = ""
                        End Try
                    Else
                        item1.SubItems.Add("-")
                    End If
                    If Not IsDBNull(DTRow("PRENAME")) Then
                        NAME_PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DTRow("PRENAME"))
                    End If
                    Try
                        item1.SubItems.Add(NAME_PRENAME & Decode(DTRow("NAME")) & " " & Decode(DTRow("LNAME")))
                        N4 = NAME_PRENAME & Decode(DTRow("NAME")) & " " & Decode(DTRow("LNAME"))
                    Catch ex As Exception
                        item1.SubItems.Add("ข้อมูลผิดพลาด")
                        N4 = ""
                    End Try

                    item1.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(DTRow("PID")))

                    item1.SubItems.Add(DTRow("GRAVIDA"))


                    ' BDATE is read as eight characters, yyyy then MMdd, and 543 is added to the
                    ' year. For example, "20240115" becomes "25670115" and displays as "15 Jan
                    ' 2567" in the current culture's month names.
                    If DTRow("BDATE") <> "" Then
                        item1.SubItems.Add(Date.ParseExact((DTRow("BDATE").ToString.Substring(0, 4) + 543) & DTRow("BDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        item1.SubItems.Add("")
                    End If
                    ' Every even-indexed row (0, 2, 4 and so on) gets a MintCream background for
                    ' striping.
                    If item1.Index Mod 2 = 0 Then
                        item1.BackColor = System.Drawing.Color.MintCream
                    End If
                Next
                .EndUpdate()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message & xError1 & xError2, _
                            hPROC, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
