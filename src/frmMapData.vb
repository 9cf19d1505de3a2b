' Moves data from a second MySQL database into the application's own tables, and keeps that
' database's connection settings in an XML configuration file. At load the form reads the settings
' from the first DBMS node of the file into the text boxes and copies them into the shared
' ClsDataAccess2 fields. The test and run buttons write the edited values back to the file. Each
' import button first checks the db2 connection, reads source rows with SELECT_TABLE_db2, then
' updates or inserts into local tables through ClsBusinessEntity, one statement per row.
Imports System.Xml
Imports MySql.Data.MySqlClient

Partial Public Class frmMapData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These text boxes hold the connection settings loaded from the XML file, and the test, run
    ''' and load handlers read them as the current values.
    ''' </summary>
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabaseName As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cmdS1 to cmdS4 are switched on in the load handler only when vUSERID is "0".
    ''' </summary>
    Friend WithEvents cmdS1 As System.Windows.Forms.Button
    Friend WithEvents cmdS2 As System.Windows.Forms.Button
    Friend WithEvents cmdS3 As System.Windows.Forms.Button
    Friend WithEvents cmdS4 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button

    Private Sub frmMapData_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Only when the user id is "0" are these four buttons enabled here; for any other user
        ' they keep whatever state they already had.
        If vUSERID = "0" Then
            cmdS1.Enabled = True
            cmdS2.Enabled = True
            cmdS3.Enabled = True
            cmdS4.Enabled = True
        End If

        Try
            Dim objXnode As XmlNodeList
            Dim objXdoc As New XmlDocument()
            ' Any failure here (missing file, no DBMS node, fewer than six child nodes) goes to
            ' the catch, which shows the message; the text boxes then keep what they held before.
            objXdoc.Load(ClsVariableShare.XmlConfigDbPath2)

            objXnode = objXdoc.SelectNodes("/Configuration/Configurations/DBMS")

            ' The settings are read by child position, not by element name: 0 database, 1 is read
            ' but not used, 2 host, 3 user, 4 password, 5 port. Reordering elements in the file
            ' would swap the fields.
            txtDatabaseName.Text = objXnode(0).ChildNodes(0).InnerText.ToString
            Dim User2 As String = objXnode(0).ChildNodes(1).InnerText.ToString
            txtHost.Text = objXnode(0).ChildNodes(2).InnerText.ToString
            txtUserID.Text = objXnode(0).ChildNodes(3).InnerText.ToString
            txtPassword.Text = objXnode(0).ChildNodes(4).InnerText.ToString
            txtPort.Text = objXnode(0).ChildNodes(5).InnerText.ToString

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ' This runs after the try block, so the shared settings are set even when reading the XML
        ' failed, using whatever the text boxes contain.
        ClsDataAccess2.G_DBName2 = txtDatabaseName.Text
        ClsDataAccess2.G_DBIPServer2 = txtHost.Text
        ClsDataAccess2.G_DBPortServer2 = txtPort.Text
        ClsDataAccess2.G_DBUserName2 = txtUserID.Text
        ClsDataAccess2.G_DBPassword2 = txtPassword.Text

    End Sub
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' The connection string names no database, so this only proves that host, port, user and
        ' password are accepted.
        Dim strConnect As String = "Data Source=" & txtHost.Text & ";Port=" & txtPort.Text & ";User Id=" & txtUserID.Text & ";Pwd=" & txtPassword.Text & ";"
        Dim mySqlConnection As New MySqlConnection(strConnect)
        Dim strMySql As String = "SHOW DATABASE;"
        Dim strCmd As New MySqlCommand(strMySql)
        Try
            ' The XML is saved only after Open succeeds, so a failed test leaves the file
            ' unchanged. Only MySqlException is caught here; an error while loading or saving the
            ' XML is not handled in this method.
            mySqlConnection.Open()
            MessageBox.Show("ทำการเชื่อมต่อ MySQL ได้", vProgram)
            mySqlConnection.Close()
            Dim objXnode As XmlNodeList
            Dim objXdoc As New XmlDocument()
            objXdoc.Load(ClsVariableShare.XmlConfigDbPath2)
            objXnode = objXdoc.SelectNodes("/Configuration/Configurations/DBMS")
            ' Child node 1 is not written, so its value in the file is kept as is.
            objXnode(0).ChildNodes(0).InnerText = txtDatabaseName.Text
            objXnode(0).ChildNodes(2).InnerText = txtHost.Text
            objXnode(0).ChildNodes(3).InnerText = txtUserID.Text
            objXnode(0).ChildNodes(4).InnerText = txtPassword.Text
            objXnode(0).ChildNodes(5).InnerText = txtPort.Text
            objXdoc.Save(ClsVariableShare.XmlConfigDbPath2)

        Catch ex As MySqlException
            MessageBox.Show("Error Connecting to Database: " & ex.Message, vProgram)
        Finally
            mySqlConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the text box values to the XML file without testing the connection, then reads them
    ''' back and pushes them into the shared ClsDataAccess2 settings used by later imports.
    ''' </summary>
    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click

        Dim objXnode As XmlNodeList
        Dim objXdoc As New XmlDocument()
        objXdoc.Load(ClsVariableShare.XmlConfigDbPath2)

        objXnode = objXdoc.SelectNodes("/Configuration/Configurations/DBMS")
        objXnode(0).ChildNodes(0).InnerText = txtDatabaseName.Text
        objXnode(0).ChildNodes(2).InnerText = txtHost.Text
        objXnode(0).ChildNodes(3).InnerText = txtUserID.Text
        objXnode(0).ChildNodes(4).InnerText = txtPassword.Text
        objXnode(0).ChildNodes(5).InnerText = txtPort.Text

        ' The save is outside the try, so an error writing the file ends the handler before the
        ' shared settings are updated.
        objXdoc.Save(ClsVariableShare.XmlConfigDbPath2)

        Try
            objXdoc.Load(ClsVariableShare.XmlConfigDbPath2)
            txtDatabaseName.Text = objXnode(0).ChildNodes(0).InnerText.ToString
            Dim User2 As String = objXnode(0).ChildNodes(1).InnerText.ToString
            txtHost.Text = objXnode(0).ChildNodes(2).InnerText.ToString
            txtUserID.Text = objXnode(0).ChildNodes(3).InnerText.ToString
            txtPassword.Text = objXnode(0).ChildNodes(4).InnerText.ToString
            txtPort.Text = objXnode(0).ChildNodes(5).InnerText.ToString

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ClsDataAccess2.G_DBName2 = txtDatabaseName.Text
        ClsDataAccess2.G_DBIPServer2 = txtHost.Text
        ClsDataAccess2.G_DBPortServer2 = txtPort.Text
        ClsDataAccess2.G_DBUserName2 = txtUserID.Text
        ClsDataAccess2.G_DBPassword2 = txtPassword.Text

    End Sub

    ''' <summary>
    ''' Copies coordinates from HOUSE (YGIS, XGIS) into m_home, matching HOUSE.HCODE to m_home.HID.
    ''' </summary>
    Private Sub cmdLatitude_Click(sender As System.Object, e As System.EventArgs) Handles cmdLatitude.Click
        If Not ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim Ds As DataSet
        ' IFNULL turns NULL coordinates into empty strings so the comparisons with "" below never
        ' meet a DBNull.
        Ds = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("HCODE,IFNULL(YGIS,'') AS YGIS,IFNULL(XGIS,'') AS XGIS", "HOUSE", "")
        If Ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            Dim hcode As Object
            For i = 0 To Ds.Tables(0).Rows.Count - 1
                Dim Latitude As String = ""
                Dim Longitude As String = ""
                If Ds.Tables(0).Rows(i)("YGIS") <> "" Then
                    Try
                        ' A numeric value is written with at least three integer digits and six
                        ' decimals, e.g. 13.7563 becomes "013.756300". Text that CDbl cannot parse
                        ' leaves the field empty instead of stopping the loop.
                        Dim lat As Double = CDbl(Ds.Tables(0).Rows(i)("YGIS"))
                        Latitude = lat.ToString("000.000000")
                    Catch ex As Exception
                        Latitude = ""
                    End Try
                End If

                If Ds.Tables(0).Rows(i)("XGIS") <> "" Then
                    Try
                        Dim lon As Double = CDbl(Ds.Tables(0).Rows(i)("XGIS"))
                        Longitude = lon.ToString("000.000000")
                    Catch ex As Exception
                        Longitude = ""
                    End Try
                End If

                hcode = Ds.Tables(0).Rows(i)("HCODE")
                Dim srvdate As String = ""
                ' The server date is fetched twice per row. The first four characters are read as
                ' a number and reduced by 543, then the ten characters from index 4 are appended;
                ' for a value starting "2567-01-15 10:30:00" this gives "2024" followed by "-01-15
                ' 10:".
                srvdate = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                ' Every HOUSE row produces an update, so a house with blank or unparsable
                ' coordinates overwrites LATITUDE and LONGITUDE in m_home with empty strings.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_home", "LATITUDE = '" & Latitude & "',LONGITUDE = '" & Longitude & "',D_UPDATE = '" & srvdate & "',USER_REC = '" & vUSERID & "'", " HID = '" & MySqlHelper.EscapeString(hcode.ToString) & "'")

            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Runs two imports in order: copies drug properties and cautions from CDRUG into l_drugprice,
    ''' then rebuilds d_drug_dose from the dose table.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If Not ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim Ds As DataSet
        ' Rows with no DRUGCODE24 are skipped, because that code is the only key used to match
        ' l_drugprice.DIDSTD.
        Ds = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("DRUGCODE24,IFNULL(DRUGPROPERTIES,'') AS DRUGPROPERTIES,IFNULL(DRUGCAUTION,'') AS DRUGCAUTION", "CDRUG", " WHERE IFNULL(DRUGCODE24,'') <> '' ")
        If Ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            Dim DIDSTD As Object
            For i = 0 To Ds.Tables(0).Rows.Count - 1
                Dim INDICATION As String = ""
                Dim WARNING As String = ""
                If Ds.Tables(0).Rows(i)("DRUGPROPERTIES") <> "" Then
                    INDICATION = Ds.Tables(0).Rows(i)("DRUGPROPERTIES").ToString
                End If

                If Ds.Tables(0).Rows(i)("DRUGCAUTION") <> "" Then
                    WARNING = Ds.Tables(0).Rows(i)("DRUGCAUTION").ToString
                End If

                DIDSTD = Ds.Tables(0).Rows(i)("DRUGCODE24")
                Dim srvdate As String = ""
                srvdate = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)

                ' Text values go through EscapeString so quotes inside descriptions do not break
                ' the built SQL.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_drugprice", "INDICATION = '" & MySqlHelper.EscapeString(INDICATION) & "',WARNING = '" & MySqlHelper.EscapeString(WARNING) & "',D_UPDATE = '" & srvdate & "',USER_REC = '" & vUSERID & "'", " DIDSTD = '" & MySqlHelper.EscapeString(DIDSTD.ToString) & "'")

            Next
        End If

        ' Emptying d_drug_dose before the insert loop means each run leaves exactly the rows of
        ' that run, so pressing the button twice does not duplicate doses.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("d_drug_dose")
        Dim DsDrugDose As DataSet
        ' Doses are joined to CDRUG through DRUGCODEOLD so each row can be stored under the
        ' DRUGCODE24 key, and rows without a code or a description are dropped. The ordering by
        ' code then DOSENO fixes the insert order.
        DsDrugDose = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("B.DRUGCODE24,A.DOSEDESCRIPTION,A.DOSENO,IFNULL(A.DOSEPREFIX,'') AS DOSEPREFIX", " SYSDRUGDOSE A JOIN CDRUG B ON(A.DRUGCODE = B.DRUGCODEOLD) ", " WHERE IFNULL(B.DRUGCODE24,'') <> '' AND IFNULL(A.DOSEDESCRIPTION,'') <> '' ORDER BY B.DRUGCODE24,A.DOSENO ")
        If DsDrugDose.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            Dim DRUGCODE As String
            Dim DOSEDESCRIPTION As String
            Dim DOSEPREFIX As String
            For i = 0 To DsDrugDose.Tables(0).Rows.Count - 1
                DRUGCODE = DsDrugDose.Tables(0).Rows(i)("DRUGCODE24")
                DOSEDESCRIPTION = DsDrugDose.Tables(0).Rows(i)("DOSEDESCRIPTION")
                DOSEPREFIX = DsDrugDose.Tables(0).Rows(i)("DOSEPREFIX")
                Dim srvdate As String = ""
                srvdate = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
                ' STATUS_AF is always written as '1' for the inserted rows.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_drug_dose (DRUG_ID,DRUG_DOSE,DOSE_PREFIX,USER_REC,D_UPDATE,STATUS_AF)", "'" & MySqlHelper.EscapeString(DRUGCODE) & "','" & MySqlHelper.EscapeString(DOSEDESCRIPTION) & "','" & MySqlHelper.EscapeString(DOSEPREFIX) & "','" & vUSERID & "','" & srvdate & "','1'")
            Next
        End If

        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Fills missing HEIGHT values in m_nutrition from the TALL column of VISITNUTRITION, matching
    ''' m_nutrition.SEQ to VISITNO.
    ''' </summary>
    Private Sub cmdHeightNutri_Click(sender As System.Object, e As System.EventArgs) Handles cmdHeightNutri.Click
        If Not ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(PID,'') AS PID,IFNULL(SEQ,'') AS SEQ", "m_nutrition", " WHERE IFNULL(HEIGHT,'') = '' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim pid As String = ""
                Dim seq As String = ""
                If ds.Tables(0).Rows(i)("PID") <> "" Then
                    pid = ds.Tables(0).Rows(i)("PID").ToString
                End If
                If ds.Tables(0).Rows(i)("SEQ") <> "" Then
                    seq = ds.Tables(0).Rows(i)("SEQ").ToString
                End If
                Dim ds1 As DataSet
                ' FORMAT(TALL,0) rounds to whole numbers, so 165.6 is stored as "166"; a NULL TALL
                ' gives "0" rather than leaving the height empty.
                ds1 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("IFNULL(FORMAT(TALL,0),'0') AS TALL", "VISITNUTRITION", " WHERE VISITNO = '" & MySqlHelper.EscapeString(seq) & "'")
                ' When no visit matches, the row is left blank and will be picked up again on the
                ' next run. Only the first matching row is used.
                If ds1.Tables(0).Rows.Count > 0 Then
                    Dim HEIGHT As String = ds1.Tables(0).Rows(0)("TALL")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_nutrition", "HEIGHT = '" & MySqlHelper.EscapeString(HEIGHT) & "'", " SEQ = '" & MySqlHelper.EscapeString(seq) & "'")
                End If

            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Fills empty CHIEFCOMP values in m_service from VISIT.SYMPTOMS, matching on both SEQ/VISITNO
    ''' and PID.
    ''' </summary>
    Private Sub cmdCheifComp_Click(sender As System.Object, e As System.EventArgs) Handles cmdCheifComp.Click
        If Not ClsDataAccess2.Lc_DataAcc2.getDB_Conn_db2() Then
            MessageBox.Show("ไม่สามารถทำการเชื่อมต่อ database ได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim ds As DataSet
        ' Selecting only blank CHIEFCOMP rows keeps existing complaints from being overwritten, so
        ' the button can be run again safely for rows still missing one.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PID,IFNULL(CHIEFCOMP,'') AS CHIEFCOMP,IFNULL(SEQ,'') AS SEQ", "m_service", " WHERE IFNULL(CHIEFCOMP,'') = '' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim pid As String = ""
                Dim seq As String = ""
                If ds.Tables(0).Rows(i)("PID") <> "" Then
                    pid = ds.Tables(0).Rows(i)("PID").ToString
                End If
                If ds.Tables(0).Rows(i)("SEQ") <> "" Then
                    seq = ds.Tables(0).Rows(i)("SEQ").ToString
                End If
                Dim ds1 As DataSet
                ds1 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2("IFNULL(SYMPTOMS,'') AS SYMPTOMS", "VISIT", " WHERE VISITNO = '" & MySqlHelper.EscapeString(seq) & "' AND PID = '" & MySqlHelper.EscapeString(pid) & "'")
                ' A matching visit with empty SYMPTOMS writes an empty string, which leaves the
                ' row blank and selected again on the next run.
                If ds1.Tables(0).Rows.Count > 0 Then
                    Dim CHIEFCOMP As String = ds1.Tables(0).Rows(0)("SYMPTOMS")
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_service", "CHIEFCOMP = '" & MySqlHelper.EscapeString(CHIEFCOMP) & "'", " SEQ = '" & MySqlHelper.EscapeString(seq) & "' AND PID = '" & MySqlHelper.EscapeString(pid) & "'")
                End If

            Next
        End If
        Cursor.Current = Cursors.Default
        MessageBox.Show("บันทึกข้อมูลเรียบร้อย", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
