' Finds chronic-disease diagnoses that people registered at this unit (vHcode) received at other
' service units, and lists the ones not yet recorded locally so one can be picked. A one-shot
' timer tests the remote connection and shows what is already in the local my_chronic table. The
' online button pulls rows from one or two remote databases into my_chronic through the shared
' ClsDataAccess3 settings. Showdata then filters my_chronic against m_chronic and DisplayData2
' fills the list. Clicking a row copies its PID, raw date, diagnosis code and hospital code into
' outer variables and closes the form.
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Public Class frmChronicOther
    ''' <summary>
    ''' Receives the report table that DisplayData2 builds, one row per listed person, with only
    ''' FIELD1 set.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    Dim tmpAll As Integer = 0
    Dim CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Columns DX, DATE_SERV and hos have width 0, so they stay hidden. They keep the raw values
    ''' that ListView2_Click reads back by sub-item index 8, 9 and 10. The timer is enabled here so
    ''' that the connection test and first fill run on its first tick, not inside Load.
    ''' </summary>
    Private Sub frmChronicOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With ListView2
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("HN", 80, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
            .Columns.Add("โรคเรื้อรัง", 200, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)
            .Columns.Add("รับบริการที่", 200, HorizontalAlignment.Left)
            .Columns.Add("DX", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
            .Columns.Add("hos", 0, HorizontalAlignment.Left)

        End With

        ListView2.View = View.Details
        ListView2.GridLines = True

        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Loads connection settings from config row '01' into the shared ClsDataAccess3 fields and
    ''' opens a test connection. cmdOnline is enabled only if that connection succeeds, including
    ''' when it throws. If the row is missing, the fields and the button are left as they were.
    ''' </summary>
    Private Sub contest()
        Cursor.Current = Cursors.WaitCursor

        Dim aHost As String = ""
        Dim aUser As String = ""
        Dim aPass As String = ""
        Dim aPort As String = ""
        Dim aDBN As String = ""

        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If ds.Tables(0).Rows.Count > 0 Then
            aHost = ds.Tables(0).Rows(0).Item("HOST")
            aUser = ds.Tables(0).Rows(0).Item("USERNAME")
            aPass = ds.Tables(0).Rows(0).Item("PASSWORD")
            aPort = ds.Tables(0).Rows(0).Item("PORT")
            aDBN = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = aHost
            ClsDataAccess3.G_DBPortServer3 = aPort
            ClsDataAccess3.G_DBUserName3 = aUser
            ClsDataAccess3.G_DBPassword3 = aPass
            ClsDataAccess3.G_DBName3 = aDBN
            Try
                If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then
                    cmdOnline.Enabled = True
                Else
                    cmdOnline.Enabled = False
                End If
            Catch ex As Exception
                cmdOnline.Enabled = False
            End Try

        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Runs against whatever server ClsDataAccess3 currently points to, which is the row '01'
    ''' server after contest. my_chronic is truncated only when the remote query returns rows, so an
    ''' empty result keeps the previous contents and shows a message.
    ''' </summary>
    Private Sub AddANCother()

        Cursor.Current = Cursors.WaitCursor

        Dim ds As DataSet

        ' Picks diagnoses made at units other than vHcode whose code appears in l_chronic, for
        ' CIDs that vHcode lists with TYPEAREA 1, 3 or 5 and DISCHARGE '9', newest first.
        ds = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,MIN(DATE_SERV) AS DATE_SERV,DIAGCODE,A.HOSPCODE", _
                                         "m_diagnosis_opd A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID ) JOIN l_chronic C ON(A.DIAGCODE = C.CODE)", _
                                         " WHERE  A.HOSPCODE <> '" & vHcode & "' AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' ) AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")

        If ds.Tables(0).Rows.Count > 0 Then

            ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_chronic")

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Each value goes through SqlText so that an embedded quote cannot end the quoted
                ' literal early.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_chronic (CID,DATE_SERV,DIAGCODE,HOSPRX)", _
                                                      "'" & SqlText(ds.Tables(0).Rows(i).Item("CID")) & _
                                                      "','" & SqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & _
                                                      "','" & SqlText(ds.Tables(0).Rows(i).Item("DIAGCODE")) & _
                                                      "','" & SqlText(ds.Tables(0).Rows(i).Item("HOSPCODE")) & "'")
            Next

            Showdata()

        Else
            MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Repeats AddANCother against the server in config row '02'. If that row is absent, the
    ''' settings from the previous call stay in place and the same server is queried again. Any
    ''' exception is caught and ignored, so the cursor is still reset. Because it runs after
    ''' AddANCother and truncates again when it gets rows, its rows replace the first call's rows in
    ''' my_chronic.
    ''' </summary>
    Private Sub AddANCother2()

        Cursor.Current = Cursors.WaitCursor

        Dim aHost As String = ""
        Dim aUser As String = ""
        Dim aPass As String = ""
        Dim aPort As String = ""
        Dim aDBN As String = ""

        Dim ds As DataSet
        Dim ds2 As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
        If ds.Tables(0).Rows.Count > 0 Then
            aHost = ds.Tables(0).Rows(0).Item("HOST")
            aUser = ds.Tables(0).Rows(0).Item("USERNAME")
            aPass = ds.Tables(0).Rows(0).Item("PASSWORD")
            aPort = ds.Tables(0).Rows(0).Item("PORT")
            aDBN = ds.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess3.G_DBIPServer3 = aHost
            ClsDataAccess3.G_DBPortServer3 = aPort
            ClsDataAccess3.G_DBUserName3 = aUser
            ClsDataAccess3.G_DBPassword3 = aPass
            ClsDataAccess3.G_DBName3 = aDBN

        End If

        Try

            If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3() = True Then

                ds2 = ClsBusiness3.Lc_Business3.SELECT_TABLE("CID,MIN(DATE_SERV) AS DATE_SERV,DIAGCODE,A.HOSPCODE", _
                                           "m_diagnosis_opd A JOIN  m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID ) JOIN l_chronic C ON(A.DIAGCODE = C.CODE)", _
                                           " WHERE  A.HOSPCODE <> '" & vHcode & "' AND CID IN(SELECT CID FROM m_person WHERE HOSPCODE = '" & vHcode & "' AND (TYPEAREA = '1' OR TYPEAREA = '3' OR TYPEAREA = '5' ) AND DISCHARGE = '9') ORDER BY DATE_SERV DESC")

                If ds2.Tables(0).Rows.Count > 0 Then

                    ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("my_chronic")

                    For i As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("my_chronic (CID,DATE_SERV,DIAGCODE,HOSPRX)", _
                                                              "'" & SqlText(ds2.Tables(0).Rows(i).Item("CID")) & _
                                                              "','" & SqlText(ds2.Tables(0).Rows(i).Item("DATE_SERV")) & _
                                                              "','" & SqlText(ds2.Tables(0).Rows(i).Item("DIAGCODE")) & _
                                                              "','" & SqlText(ds2.Tables(0).Rows(i).Item("HOSPCODE")) & "'")
                    Next

                    Showdata()

                Else
                    MessageBox.Show("ไม่มีข้อมูลจาก MyData", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            End If

        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' Doubles single quotes for use inside a quoted SQL literal, e.g. O'Neil becomes O''Neil.
    ''' Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Acts once. The timer is disabled at the end of the first tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Timer1.Interval = 100

        Cursor.Current = Cursors.WaitCursor
        contest()
        Showdata()
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False

    End Sub
    ''' <summary>
    ''' Keeps only my_chronic rows whose CID matches a local person with DISCHARGE '9' and TYPEAREA
    ''' '1' and that have no m_chronic record for the same PID and diagnosis code. The left join
    ''' leaves C.ROWID null exactly in that case. The count is formatted with grouping, e.g. 1234
    ''' shows as "1,234".
    ''' </summary>
    Private Sub Showdata()
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("B.PID,HN,A.CID,PRENAME,NAME,LNAME,A.HOSPRX,A.DIAGCODE,A.DATE_SERV", _
                                      "my_chronic A JOIN m_person B ON(A.CID = B.CID) LEFT JOIN m_chronic C ON(B.PID = C.PID AND A.DIAGCODE = C.CHRONIC) ", _
                                      " WHERE DISCHARGE = '9' AND TYPEAREA = '1' AND C.ROWID IS NULL ORDER BY NAME")

        ' On an empty result the list is cleared here, because DisplayData2 is not called.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If

    End Sub
    ''' <summary>
    ''' Builds one list item per row with the sub-items in the exact order of the columns added in
    ''' Load. ListView2_Click depends on that order. In parallel it builds a 15-column string table
    ''' for dsRpt.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim str As String() = Nothing
        Dim fld1, fld2, fld3, fld4, fld5, fld6, fld7, fld8, fld9, fld10, fld11, fld12, fld13, fld14, fld15 As DataColumn
        Dim drow1, drow2 As DataRow
        Dim tbl As DataTable
        Dim lvi As ListViewItem

        Dim itmx As String = ""
        Dim chk, mcc, mname, Code1, Drug, org, join, nameicd9 As String

        Dim prename As String = ""
        Dim msvc As String = ""
        Dim mhos As String = ""
        Dim mcid As String = ""
        Dim mplace As String = ""
        Dim mdxtype As String = ""

        mcc = ""
        mname = ""
        mcid = ""
        mhos = ""
        mplace = ""
        mdxtype = ""

        tbl = New DataTable
        tbl.Clear()

        fld1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
        fld2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
        fld3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
        fld4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
        fld5 = New DataColumn("FIELD5", System.Type.GetType("System.String"))
        fld6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
        fld7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
        fld8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
        fld9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
        fld10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))
        fld11 = New DataColumn("FIELD11", System.Type.GetType("System.String"))
        fld12 = New DataColumn("FIELD12", System.Type.GetType("System.String"))
        fld13 = New DataColumn("FIELD13", System.Type.GetType("System.String"))
        fld14 = New DataColumn("FIELD14", System.Type.GetType("System.String"))
        fld15 = New DataColumn("FIELD15", System.Type.GetType("System.String"))

        tbl.Columns.Add(fld1)
        tbl.Columns.Add(fld2)
        tbl.Columns.Add(fld3)
        tbl.Columns.Add(fld4)
        tbl.Columns.Add(fld5)
        tbl.Columns.Add(fld6)
        tbl.Columns.Add(fld7)
        tbl.Columns.Add(fld8)
        tbl.Columns.Add(fld9)
        tbl.Columns.Add(fld10)
        tbl.Columns.Add(fld11)
        tbl.Columns.Add(fld12)
        tbl.Columns.Add(fld13)
        tbl.Columns.Add(fld14)
        tbl.Columns.Add(fld15)

        Try

            ' BeginUpdate suspends redrawing while many items are added. EndUpdate is reached only
            ' if the loop finishes without an exception.
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                drow1 = ds.Tables(0).Rows(i)
                ' dsRpt is emptied on every pass, and tbl is added only once after the loop, so
                ' dsRpt ends with the single table.
                dsRpt.Tables.Clear()

                drow2 = tbl.NewRow()
                '========================================================================================================================================================

                lvi = ListView2.Items.Add(drow1.Item("PID"))


                '========================================================================================================================================================
                'HN
                If IsDBNull(drow1.Item("HN")) = False Then
                    lvi.SubItems.Add(drow1.Item("HN"))
                Else
                    lvi.SubItems.Add("-")
                End If
                'CID
                If IsDBNull(drow1.Item("CID")) = False Then
                    ' A CID that fails to decode shows the placeholder text instead of stopping
                    ' the whole list.
                    Try
                        lvi.SubItems.Add(ModEnCrypt.Decode(drow1.Item("CID")))
                        mcid = ModEnCrypt.Decode(drow1.Item("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("ข้อมูลผิดพลาด")
                        mcid = ""
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If
                'ชื่อ - นามสกุล
                If IsDBNull(drow1.Item("PRENAME")) = False Then
                    prename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME((drow1.Item("PRENAME")))
                Else
                    prename = ""
                End If

                Try
                    ' Name and surname are decoded separately and joined with one space after the
                    ' prename text. A failure in either shows the placeholder for the whole name.
                    lvi.SubItems.Add(prename & ModEnCrypt.Decode(drow1.Item("NAME")) & " " & ModEnCrypt.Decode(drow1.Item("LNAME")))
                    mname = prename & ModEnCrypt.Decode(drow1.Item("NAME")) & " " & ModEnCrypt.Decode(drow1.Item("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("ข้อมูลผิดพลาด")
                    mname = ""
                End Try

                '========================================================================================================================================================
                'ที่อยู่
                mplace = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(drow1.Item("PID"))

                'โรคเรื้อรัง
                mdxtype = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(drow1.Item("DIAGCODE"), "1")
                '========================================================================================================================================================
                lvi.SubItems.Add(mplace)
                lvi.SubItems.Add(mdxtype)

                ' DATE_SERV is expected as yyyyMMdd with at least 8 characters. 543 is added to
                ' the first four digits, so "20240315" becomes "25670315". The same culture parses
                ' and formats it, so the text shows year 2567. A shorter or non-numeric value
                ' throws, and the outer handler then stops filling the remaining rows.
                lvi.SubItems.Add(Date.ParseExact((CDbl(drow1.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & drow1.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(drow1.Item("HOSPRX")))

                ' These three hidden sub-items keep the unconverted codes and date, sub-items 8, 9
                ' and 10.
                lvi.SubItems.Add(drow1.Item("DIAGCODE"))
                lvi.SubItems.Add(drow1.Item("DATE_SERV"))
                lvi.SubItems.Add(drow1.Item("HOSPRX"))
                '========================================================================================================================================================

                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If

                drow2("FIELD1") = "รายงานแสดงรายชื่อประชากรที่ตั้งครรภ์และไปฝากครรภ์ในหน่วยบริการอื่น"

                tbl.Rows.Add(drow2)

            Next

            dsRpt.Tables.Add(tbl)

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message & chk & mhos, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' With several items selected, the last one's values win. The form closes even when nothing is
    ''' selected, and the outer variables then keep their previous values.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click

        For i = 0 To Me.ListView2.SelectedItems.Count - 1
            '========================================================
            Dim item As ListViewItem = Me.ListView2.SelectedItems.Item(i)

            pPID = item.SubItems(0).Text
            ' Index 9 is the raw DATE_SERV, not the formatted date at index 6.
            epDATE = item.SubItems(9).Text
            epTYPE = item.SubItems(8).Text
            epPLACE = item.SubItems(10).Text
        Next

        Me.Close()
    End Sub

    ''' <summary>
    ''' Both sources are loaded one after the other. AddANCother2 changes the shared ClsDataAccess3
    ''' settings, so later calls that rely on them use the row '02' server if that row exists.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        AddANCother()
        AddANCother2()
    End Sub
End Class
