' Saves database connection settings typed into the form to an XML configuration file and copies
' them into ClsDataAccess2's shared fields. It then runs one of two SQL script files against the
' his43 database, choosing by the entered database name. Processing checks that at least one
' ListView item is ticked, stores a computed time string in tmpUpdateTime and calls ImportData.
' ImportData2 empties a table and reloads it from a same-named text file in the Script folder.
Imports System.IO
Imports System.Xml
Imports MySql.Data.MySqlClient

Partial Public Class frmImport43Files_JHCIS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only in cmdProcess_Click, just before ImportData is called, so it holds the time string
    ''' for that run.
    ''' </summary>
    Dim tmpUpdateTime As String
    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        Dim vXmlDoc As XmlDocument
        vXmlDoc = New XmlDocument()
        ' Clearing the resolver stops the load from fetching external DTDs or entities.
        vXmlDoc.XmlResolver = Nothing
        vXmlDoc.Load(ClsVariableShare.XmlConfigDbPath2)

        Dim vNodeList As XmlNodeList
        ' Only the first DBMS node is used, and its children are addressed by position: 0 database
        ' name, 2 host, 3 user, 4 password, 5 port. Child 1 is read back below but never written,
        ' so the file must keep this order.
        vNodeList = vXmlDoc.SelectNodes("/Configuration/Configurations/DBMS")

        vNodeList(0).ChildNodes(0).InnerText = txtDatabaseName.Text
        vNodeList(0).ChildNodes(2).InnerText = txtHost.Text
        vNodeList(0).ChildNodes(3).InnerText = txtUserID.Text
        vNodeList(0).ChildNodes(4).InnerText = txtPassword.Text
        vNodeList(0).ChildNodes(5).InnerText = txtPort.Text
        vXmlDoc.Save(ClsVariableShare.XmlConfigDbPath2)

        Try
            vXmlDoc.Load(ClsVariableShare.XmlConfigDbPath2)

            ' Reads the text boxes back from the same child positions; any exception here is shown
            ' and the method carries on.
            txtDatabaseName.Text = vNodeList(0).ChildNodes(0).InnerText.ToString
            Dim vDbmsPassword As String = vNodeList(0).ChildNodes(1).InnerText.ToString
            txtHost.Text = vNodeList(0).ChildNodes(2).InnerText.ToString
            txtUserID.Text = vNodeList(0).ChildNodes(3).InnerText.ToString
            txtPassword.Text = vNodeList(0).ChildNodes(4).InnerText.ToString
            txtPort.Text = vNodeList(0).ChildNodes(5).InnerText.ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        ' Later code that reads ClsDataAccess2 uses these values, so they must be set before the
        ' import runs.
        ClsDataAccess2.G_DBName2 = txtDatabaseName.Text
        ClsDataAccess2.G_DBIPServer2 = txtHost.Text
        ClsDataAccess2.G_DBPortServer2 = txtPort.Text
        ClsDataAccess2.G_DBUserName2 = txtUserID.Text
        ClsDataAccess2.G_DBPassword2 = txtPassword.Text

        ' An exact match on "jhcisdb" sets vImport43 to "1" and runs the p1 script; any other name
        ' sets "2" and runs p2.
        If txtDatabaseName.Text = "jhcisdb" Then
            ModVariable.vImport43 = "1"
            Dim conS As String = ""
            Dim cmdS As New MySqlCommand
            conS = "Data Source=" + ClsDataAccess.G_DBIPServer + ";Port=" + ClsDataAccess.G_DBPortServer + ";User Id=" + ClsDataAccess.G_DBUserName + ";Pwd=" + ClsDataAccess.G_DBPassword + ";Database=his43"
            Try
                Dim conn As Object = New MySqlConnection(conS)

                If conn.State = ConnectionState.Closed Then
                    conn.Open()
                    Dim vSQL As String = Application.StartupPath & "\Script\l_script_43_p1.sql"
                    ' The whole script file is sent as the text of one command.
                    cmdS = New MySqlCommand(File.ReadAllText(vSQL), conn)
                    cmdS.ExecuteNonQuery()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            ModVariable.vImport43 = "2"
            Dim conS As String = ""
            Dim cmdS As New MySqlCommand
            conS = "Data Source=" + ClsDataAccess.G_DBIPServer + ";Port=" + ClsDataAccess.G_DBPortServer + ";User Id=" + ClsDataAccess.G_DBUserName + ";Pwd=" + ClsDataAccess.G_DBPassword + ";Database=his43"
            Try
                Dim conn As Object = New MySqlConnection(conS)

                If conn.State = ConnectionState.Closed Then
                    conn.Open()
                    Dim vSQL As String = Application.StartupPath & "\Script\l_script_43_p2.sql"
                    cmdS = New MySqlCommand(File.ReadAllText(vSQL), conn)
                    cmdS.ExecuteNonQuery()
                End If
            Catch ex As Exception

            End Try
        End If

        MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' strData names both the table and the file, so "person" loads Script\person.txt into table
    ''' person.
    ''' </summary>
    Private Sub ImportData2(ByVal strData As String)
        Dim vLine As String = ""
        Dim cmd2 As New MySqlCommand
        Dim li As New ListViewItem
        Dim subli As New ListViewItem

        'Truncate ข้อมูลก่อนเพื่อเริ่มต้น
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(strData)
        'อ่านข้อมูลจากไฟล์สคริปลงใน MySQL

        If File.Exists(Application.StartupPath & "\Script\" & strData & ".txt") Then
            ClsDataAccess.Lc_DataAcc.getDB_Conn()

            Try

                Cursor.Current = Cursors.WaitCursor
                ClsBusinessEntity.Lc_BusinessEntity.load_table(Application.StartupPath & "\Script\" & strData & ".txt", strData, "")

                Cursor.Current = Cursors.Default
            Catch ex As System.IO.FileNotFoundException
            Catch ex As Exception
                MessageBox.Show("(" & ex.Message & ")")
                Throw ex
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Sets every item's Checked state to match chkAll.
    ''' </summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click

        Dim i As Integer
        If chkAll.Checked Then
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = False
            Next
        End If

    End Sub

    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Dim i As Integer = 0
        For Each itm As ListViewItem In ListView1.Items
            If itm.Checked Then
                i = i + 1
            End If
        Next
        If i = 0 Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการทำเข้าก่อน!!!", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Takes the first four characters of the date string as a number, subtracts 543, and
        ' appends ten characters starting at index 4. For example, "2567-01-15 10:30:00" becomes
        ' "2024" & "-01-15 10:", which gives "2024-01-15 10:".
        Dim vCDate As String = (ClsBusiness.Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString().Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate_add(NumericUpDown1.Value).ToString().Substring(4, 10)
        tmpUpdateTime = vCDate
        ImportData()
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
