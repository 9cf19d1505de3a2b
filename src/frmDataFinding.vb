' Lets the user edit a MySQL connection profile kept in an XML file, test and save it, and then
' search every table and column for a value. Connection values travel from the XML file into the
' text boxes and then into the shared ClsDataAccess2 fields. Both the load handler and
' cmdRun_Click do this copy. cmdTest_Click saves the text boxes back to the XML file only after a
' successful open, while cmdRun_Click saves without testing. cmdSearch_Click relies on
' ClsBusiness2 to list tables and columns and to run one filtered query per column, filling
' ListView1 with the hits.
Imports System.Xml
Imports MySql.Data.MySqlClient
Public Class frmDataFinding
    ''' <summary>
    ''' Fills the text boxes from the first DBMS node by child position, so the XML children must
    ''' keep the order database, (unused), host, user, password, port.
    ''' </summary>
    Private Sub frmDataFinding_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xlDoc As XmlDocument
        Dim MyNodeList As XmlNodeList
        Dim xNode As String
        Try
            xlDoc = New XmlDocument ' สร้าง Object xmlDoc 
            xlDoc.Load(ClsVariableShare.XmlConfigDbPath2) ' โหลดไฟล์ XML
            '** อ่านข้อมูลจาก DBMS Config 
            MyNodeList = xlDoc.SelectNodes("/Configuration/Configurations/DBMS") ' เลือก Nodes ตามที่ต้องการ
            '==================================================================
            txtDatabaseName.Text = MyNodeList(0).ChildNodes(0).InnerText.ToString()
            '==================================================================
            xNode = MyNodeList(0).ChildNodes(1).InnerText.ToString()
            '==================================================================
            txtHost.Text = MyNodeList(0).ChildNodes(2).InnerText.ToString()
            '==================================================================
            txtUserID.Text = MyNodeList(0).ChildNodes(3).InnerText.ToString()
            '==================================================================
            txtPassword.Text = MyNodeList(0).ChildNodes(4).InnerText.ToString()
            '==================================================================
            txtPort.Text = MyNodeList(0).ChildNodes(5).InnerText.ToString()

        Catch ex As Exception
            ' On any load or parse error only the message is shown, and the code below still runs
            ' with whatever the text boxes already hold.
            MessageBox.Show(ex.Message.ToString)
        End Try
        ' ทำการโหลดค่า ของ DB สู่ ClsDataAccess2
        ClsDataAccess2.G_DBName2 = txtDatabaseName.Text
        ' These assignments sit outside the Try, so ClsDataAccess2 is updated even when the XML
        ' could not be read.
        ClsDataAccess2.G_DBIPServer2 = txtHost.Text
        ClsDataAccess2.G_DBPortServer2 = txtPort.Text
        ClsDataAccess2.G_DBUserName2 = txtUserID.Text
        ClsDataAccess2.G_DBPassword2 = txtPassword.Text
        '**================================================================  

        With ListView1
            ' Three columns for table, field and matched data. cmdSearch_Click fills them in this
            ' order.
            .Columns.Add("ตาราง", 150, HorizontalAlignment.Left)
            .Columns.Add("ฟิลด์", 150, HorizontalAlignment.Left)
            .Columns.Add("ข้อมูล", 250, HorizontalAlignment.Left)
        End With
        ' Details view is needed for the columns above to show at all.
        Me.ListView1.View = View.Details '' สลับการเเสดผลเป็น รายงานได้
        Me.ListView1.GridLines = True '' เเสดง ไลน์ ช่อง
    End Sub

    ''' <summary>
    ''' Checks the typed credentials by opening a server-level connection, then writes the text
    ''' boxes back to the XML file.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' The database name is left out, so the test only proves the host, port, user and password
        ' are accepted.
        Dim strConnect As String = "Data Source=" + txtHost.Text + ";Port=" + txtPort.Text + ";User Id=" + txtUserID.Text + ";Pwd=" + txtPassword.Text + ";"
        Dim objConnection As New MySqlConnection(strConnect)

        Dim strCmd As String
        Dim objCommand As MySqlCommand
        Dim xlDoc As XmlDocument
        Dim MyNodeList As XmlNodeList
        ' The command is built but never attached to the connection or executed.
        strCmd = "SHOW DATABASE;"
        objCommand = New MySqlCommand(strCmd)
        Try

            objConnection.Open()
            ' vProgram is the caption used for every message box on this form.
            MessageBox.Show("ทำการเชื่อมต่อ MySQL ได้", vProgram)
            objConnection.Close()

            '========== XML
            xlDoc = New XmlDocument ' สร้าง Object xmlDoc 
            ' The save is reached only when Open succeeded. A failed connection jumps to the catch
            ' and leaves the file unchanged.
            xlDoc.Load(ClsVariableShare.XmlConfigDbPath2) ' โหลดไฟล์ XML

            ' Child 1 is not written here, so its stored value is preserved as it was.
            MyNodeList = xlDoc.SelectNodes("/Configuration/Configurations/DBMS") ' เลือก Nodes ตามที่ต้องการ
            '==================================================================
            MyNodeList(0).ChildNodes(0).InnerText = txtDatabaseName.Text
            '==================================================================
            MyNodeList(0).ChildNodes(2).InnerText = txtHost.Text
            '==================================================================
            MyNodeList(0).ChildNodes(3).InnerText = txtUserID.Text
            '==================================================================
            MyNodeList(0).ChildNodes(4).InnerText = txtPassword.Text
            '==================================================================
            MyNodeList(0).ChildNodes(5).InnerText = txtPort.Text

            '*** save ***
            xlDoc.Save(ClsVariableShare.XmlConfigDbPath2)

        Catch objException As MySqlException
            ' Only MySqlException is caught. An XML load or save failure propagates out of the
            ' handler.
            MessageBox.Show("Error Connecting to Database: " & objException.Message, vProgram)
        Finally
            ' Dispose runs on both paths, after the explicit Close on success.
            objConnection.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Saves the text boxes to the XML file without a connection test, reads them back, and pushes
    ''' them into ClsDataAccess2 for later queries.
    ''' </summary>
    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        Dim xlDoc As XmlDocument
        Dim MyNodeList As XmlNodeList
        Dim xNode As String
        xlDoc = New XmlDocument ' สร้าง Object xmlDoc 
        xlDoc.Load(ClsVariableShare.XmlConfigDbPath2) ' โหลดไฟล์ XML

        MyNodeList = xlDoc.SelectNodes("/Configuration/Configurations/DBMS") ' เลือก Nodes ตามที่ต้องการ
        '==================================================================
        MyNodeList(0).ChildNodes(0).InnerText = txtDatabaseName.Text
        '==================================================================
        MyNodeList(0).ChildNodes(2).InnerText = txtHost.Text
        '==================================================================
        MyNodeList(0).ChildNodes(3).InnerText = txtUserID.Text
        '==================================================================
        MyNodeList(0).ChildNodes(4).InnerText = txtPassword.Text
        '==================================================================
        MyNodeList(0).ChildNodes(5).InnerText = txtPort.Text

        '*** save ***
        xlDoc.Save(ClsVariableShare.XmlConfigDbPath2)

        ' Only this read-back is guarded. A failure in the load or save above is not caught here.
        Try
            ' เรียกอ่านใส่ XML ทุกครั้ง เมื่อทำการเปิดใหม่
            xlDoc.Load(ClsVariableShare.XmlConfigDbPath2) ' โหลดไฟล์ XML
            '==================================================================
            txtDatabaseName.Text = MyNodeList(0).ChildNodes(0).InnerText.ToString()
            '==================================================================
            xNode = MyNodeList(0).ChildNodes(1).InnerText.ToString()
            '==================================================================
            txtHost.Text = MyNodeList(0).ChildNodes(2).InnerText.ToString()
            '==================================================================
            txtUserID.Text = MyNodeList(0).ChildNodes(3).InnerText.ToString()
            '==================================================================
            txtPassword.Text = MyNodeList(0).ChildNodes(4).InnerText.ToString()
            '==================================================================
            txtPort.Text = MyNodeList(0).ChildNodes(5).InnerText.ToString()
        Catch ex As Exception
            ' As on load, an error here still lets the text box values flow into ClsDataAccess2
            ' below.
            MessageBox.Show(ex.Message.ToString)
        End Try
        ' ทำการโหลดค่า ของ DB สู่ ClsDataAccess2
        ClsDataAccess2.G_DBName2 = txtDatabaseName.Text
        ' Searches run through ClsBusiness2 after this, so these fields should be current before
        ' cmdSearch is pressed.
        ClsDataAccess2.G_DBIPServer2 = txtHost.Text
        ClsDataAccess2.G_DBPortServer2 = txtPort.Text
        ClsDataAccess2.G_DBUserName2 = txtUserID.Text
        ClsDataAccess2.G_DBPassword2 = txtPassword.Text
        '**================================================================
    End Sub

    ''' <summary>
    ''' Scans every table and every column, running one query per column and listing each column
    ''' that has at least one match.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        ''ค้นหา ตาราง
        Dim Q_Table1 As DataSet
        Dim Q_Table2 As DataSet
        Dim Q_Table3 As DataSet
        Dim Field_Text As String
        Dim Table_Text As String
        Dim Field_Where_Text As String
        Dim i As Integer
        Dim n As Integer
        Dim vAddItems As ListViewItem
        Dim vColorItem As Color
        Dim k As Integer ' ตัวนับ สี

        ' An empty search term stops here before any database call.
        If txtSearch.Text = "" Then
            MessageBox.Show("ใส่คำที่ต้องการค้นหาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSearch.Select()
            Return
        Else
        End If

        Field_Where_Text = ""
        Table_Text = ""
        Field_Text = ""
        Me.ListView1.Items.Clear()
        ' The wait cursor is restored only at the end. This handler does not catch errors thrown
        ' by the table or column listing.
        Cursor.Current = Cursors.WaitCursor
        'หา Database
        Q_Table1 = ClsBusiness2.Lc_Business2.SHOW_TABLE("")
        ' Column 0 of each row is taken as a table name, and the "Field" column of the column
        ' listing as the column name.
        If Q_Table1.Tables(0).Rows.Count > 0 Then
            Me.ProgressBar1.Value = 0
            Me.ProgressBar1.Maximum = 100
            ' Progress is measured per table, not per column.
            For i = 0 To Q_Table1.Tables(0).Rows.Count - 1 Step 1
                ' Get Table Speech
                Table_Text = Q_Table1.Tables(0).Rows(i).Item(0)

                'หา Field
                Q_Table2 = ClsBusiness2.Lc_Business2.SHOW_TABLE_COLUMN(Table_Text)
                If Q_Table2.Tables(0).Rows.Count > 0 Then
                    For n = 0 To Q_Table2.Tables(0).Rows.Count - 1 Step 1
                        '  Get Field Speech
                        Field_Text = Q_Table2.Tables(0).Rows(n)("Field").ToString

                        'Get Where Filter Field
                        If Me.RadioButton2.Checked = True Then  ' LIKE
                            ' Matches values containing the term: with field name and text abc
                            ' this gives " WHERE name Like '%abc%'". The term is escaped, while
                            ' the field name is inserted as listed.
                            Field_Where_Text = " WHERE " + Field_Text + " Like '%" + MySqlHelper.EscapeString(txtSearch.Text) + "%'"
                        ElseIf Me.RadioButton1.Checked = True Then  ' =
                            ' Exact match. If neither radio button is checked, Field_Where_Text
                            ' keeps the value from the previous column, starting as an empty
                            ' string.
                            Field_Where_Text = " WHERE " + Field_Text + " = '" + MySqlHelper.EscapeString(txtSearch.Text) + "'"
                        End If

                        'หาข้อมูล ใน Field ที่กำหนด
                        Try
                            ' Any failure in this query or in the listing step is swallowed, so
                            ' one bad column does not stop the scan.
                            Q_Table3 = ClsBusiness2.Lc_Business2.SELECT_TABLE_db2(Field_Text, Table_Text, Field_Where_Text)
                            If Q_Table3.Tables(0).Rows.Count > 0 Then
                                vAddItems = New ListViewItem
                                ' Must be False, or the sub-item back colours set below would be
                                ' ignored.
                                vAddItems.UseItemStyleForSubItems = False
                                vAddItems.Text = Table_Text
                                vAddItems.SubItems.Add(Field_Text)
                                ' Only the first matching row's value is shown, even when several
                                ' rows match. A NULL value cannot convert to text, so it throws,
                                ' and that column is silently skipped.
                                vAddItems.SubItems.Add(Q_Table3.Tables(0).Rows(0).Item(Field_Text))
                                Me.ListView1.Items.Add(vAddItems)
                                'Color
                                For k = 0 To Me.ListView1.Items.Count - 1 Step 1
                                    'Set Even
                                    'Set ItemIndex Even 
                                    If vAddItems.Index Mod 2 = 0 Then
                                        'Set Back 
                                        vAddItems.BackColor = Color.Honeydew
                                        'Set SubItems
                                        vAddItems.SubItems(0).BackColor = Color.Honeydew
                                        ' Items at even positions (0, 2, 4, …) get the Honeydew
                                        ' background, which gives alternating row shading.
                                        vAddItems.SubItems(1).BackColor = Color.Honeydew
                                        vAddItems.SubItems(2).BackColor = Color.Honeydew
                                    End If
                                Next
                                ' Refresh repaints the list as each hit arrives during the long
                                ' loop.
                                Me.ListView1.Refresh()
                            End If
                        Catch ex As Exception
                        End Try
                    Next

                End If
                ' With 3 tables the bar reads (1*100)/3 = 33.33 → 33, then 66.67 → 67, then 100,
                ' because the Double result is rounded to an Integer.
                Me.ProgressBar1.Value = (((i + 1) * 100) / Q_Table1.Tables(0).Rows.Count)
                Me.ProgressBar1.Refresh()
            Next
        End If
        ' The cursor is reset even when no tables were returned.
        Cursor.Current = Cursors.Default
    End Sub
End Class
