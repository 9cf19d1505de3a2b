' Looks up one person by PID, HN, CID or name and, once exactly one active m_person row matches,
' stores its CID in tmpCID and calls SearchData. Pressing Enter in an empty search box moves focus
' along the chain PID, HN, CID, name. On load the form builds the record list columns, binds the
' provider list and picks the starting search box from vPSEARCH. It also flags pending m_nutrition
' errors and starts Timer1. Timer1 runs a single background-style online check that enables
' cmdOnline only when the remote connection succeeds. The handlers share tmpCID, tmpEnter and
' tmpAdd with module-level values such as vPSEARCH, vName and pPID.
Imports System.Data
Imports System.Threading
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports ZipForge
Imports MySql.Data.MySqlClient


Partial Public Class frmNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can bind the Load, KeyDown, Leave and Tick
    ''' handlers to these controls.
    ''' </summary>
    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmdOnline As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optFOOD5 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD0 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD4 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFOOD1 As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Holds the CID column value of the matched m_person row, as stored there; every lookup path
    ''' sets it just before SearchData is called.
    ''' </summary>
    Dim tmpCID As String
    ''' <summary>
    ''' Set True once Enter is pressed in txtCID, after which txtCID_Leave skips its own lookup; no
    ''' code in this form sets it back to False.
    ''' </summary>
    Dim tmpEnter As Boolean
    ''' <summary>
    ''' Set True just before frmPersonAdd is opened, when a CID has no match and the user chose to
    ''' add a person.
    ''' </summary>
    Dim tmpAdd As Boolean

#Region "VB"

    ''' <summary>
    ''' Prepares the list layout, the provider choice, the initial focus and the button states, then
    ''' defers the online check to Timer1.
    ''' </summary>
    Private Sub frmNutrition_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        lblErrorCode.Text = ""

        With Me.ListView1

            ' ROWID, DATE_SERV and CODE_ID have zero width, so they are hidden but still carry
            ' values by subitem index; items added to the list must follow this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบศีรษะ", 80, HorizontalAlignment.Center)
            .Columns.Add("พัฒนาการ", 100, HorizontalAlignment.Left)
            .Columns.Add("นม", 100, HorizontalAlignment.Left)
            .Columns.Add("ขวดนม", 100, HorizontalAlignment.Left)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("สถานบริการ", 250, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)

        End With

        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        ' Lists only providers with STATUS '1', shown as "code : prename name lname". IFNULL keeps
        ' a missing prename from the left join from turning the whole MySQL CONCAT result into
        ' NULL.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        ' The combo is bound only when at least one provider exists. txtPROVIDER still receives
        ' vPROVIDER_ID either way.
        If ds.Tables(0).Rows.Count > 0 Then
            With Me.cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                ' Set after ValueMember so the preselection is matched against the PROVIDER code
                ' column.
                .SelectedValue = vPROVIDER_ID
            End With
        End If
        Me.txtPROVIDER.Text = vPROVIDER_ID

        ' vPSEARCH picks the first search box: "1" PID, "2" HN, "3" CID, "4" name; any other value
        ' leaves focus where the form puts it.
        If vPSEARCH = "1" Then
            Me.txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            Me.txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            Me.txtCID.Select()
        Else
            If vPSEARCH = "4" Then
                Me.txtName.Select()
            End If
        End If

        ' No person is selected yet, so add, delete and save start disabled.
        Me.cmdAdd.Enabled = False
        Me.cmdDel.Enabled = False
        Me.cmdSave.Enabled = False

        CheckError()

        ' Load finishes before the online check runs on the first tick.
        Me.Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' Shows cmdDataError only while at least one m_nutrition row has STATUS_AF '0'; call it again
    ''' after changing data to refresh the button.
    ''' </summary>
    Private Sub CheckError()
        Dim ds2 As DataSet

        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID", " m_nutrition  ", "WHERE  STATUS_AF = '0' ")
        If ds2.Tables(0).Rows.Count > 0 Then
            Me.cmdDataError.Visible = True
        Else
            Me.cmdDataError.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Checks internet access with a ping, loads remote connection settings from config row '01'
    ''' and tries to connect. cmdOnline ends up enabled only on a successful connection.
    ''' </summary>
    Private Sub contest()
        Dim ds5 As DataSet

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            ' If the ping returns False, nothing inside runs. If it throws, the outer Catch
            ' disables cmdOnline and the timer.
            If My.Computer.Network.Ping("www.google.com") Then
                Dim h2 As String
                Dim u2 As String
                Dim pw2 As String
                Dim pt2 As String
                Dim db2 As String

                h2 = ""
                u2 = ""
                pw2 = ""
                pt2 = ""
                db2 = ""

                ds5 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
                If ds5.Tables(0).Rows.Count > 0 Then
                    ' Fields are assigned straight to String variables; a DBNull value throws
                    ' here, and the outer Catch then disables cmdOnline.
                    h2 = ds5.Tables(0).Rows(0)("HOST")
                    u2 = ds5.Tables(0).Rows(0)("USERNAME")
                    pw2 = ds5.Tables(0).Rows(0)("PASSWORD")
                    pt2 = ds5.Tables(0).Rows(0)("PORT")
                    db2 = ds5.Tables(0).Rows(0)("DATABASENAME")

                    ' These shared ClsDataAccess3 settings are written before getDB_Conn_db3 is
                    ' called; the connection test relies on that order.
                    ClsDataAccess3.G_DBIPServer3 = h2
                    ClsDataAccess3.G_DBPortServer3 = pt2
                    ClsDataAccess3.G_DBUserName3 = u2
                    ClsDataAccess3.G_DBPassword3 = pw2
                    ClsDataAccess3.G_DBName3 = db2

                    Try
                        ' Every branch turns Timer1 off, so the check runs once per enabling of
                        ' the timer.
                        If ClsDataAccess3.Lc_DataAcc3.getDB_Conn_db3 = True Then
                            Me.cmdOnline.Enabled = True
                            Me.Timer1.Enabled = False
                        Else
                            Me.cmdOnline.Enabled = False
                            Me.Timer1.Enabled = False
                        End If
                    Catch ex2 As Exception
                        Me.cmdOnline.Enabled = False
                        Me.Timer1.Enabled = False
                    End Try

                Else
                    Me.cmdOnline.Enabled = False
                    Me.Timer1.Enabled = False
                End If

            End If


        Catch ex As Exception
            Me.cmdOnline.Enabled = False
            Me.Timer1.Enabled = False

        End Try

        ' Placed after the Try block so the cursor is restored on both the success and failure
        ' paths.
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs contest once and then stops the timer. The new 100 ms Interval only matters if the
    ''' timer is enabled again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Me.Timer1.Interval = 100
        Me.contest()

        Me.Timer1.Enabled = False
    End Sub

    Private Sub txtPID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If Me.txtPID.Text <> "" Then
                    ' EscapeString escapes quotes in the typed PID before it is concatenated into
                    ' the WHERE clause. Rows with STATUS_AF '8' never match.
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")

                    ' Only a single match loads data; two or more rows just show an error and
                    ' leave the form as it is.
                    If ds.Tables(0).Rows.Count = 1 Then
                        Me.tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' No match clears the form so earlier results are not shown against the
                        ' new search.
                        ClearData()
                        Exit Sub
                    End If
                Else
                    'เปลี่ยนไปค้นหาจาก HN
                    Me.txtHN.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    Private Sub txtHN_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If Me.txtHN.Text <> "" Then

                    ' Same flow as the PID search, keyed on HN; an empty HN box passes focus on to
                    ' txtCID.
                    ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8' ")

                    If ds.Tables(0).Rows.Count = 1 Then
                        Me.tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    'เปลี่ยนไปค้นหาจาก CID
                    Me.txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Besides searching, this handler offers to create a person when the CID has no match.
    ''' </summary>
    Private Sub txtCID_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim ds As DataSet
        Dim frmEdit As frmPersonAdd
        Try
            If e.KeyCode = Keys.Enter Then
                ' Marks that Enter was used, so txtCID_Leave will not repeat the lookup.
                tmpEnter = True
                ' Strips the mask prompt characters and spaces. A mask with no digits typed
                ' reduces to nothing and sends focus to txtName.
                If Me.txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    'เปลี่ยนไปค้นหาจากชื่อ ชื่อสกุล
                    Me.txtName.Select()
                Else

                    ' The cleaned digits are passed through Encode before comparison, so the query
                    ' matches CID in its stored form; only the CID column is selected.
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")

                    If ds.Tables(0).Rows.Count = 1 Then
                        Me.tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' On Yes, the form is cleared, tmpAdd is set and frmPersonAdd opens
                        ' modally. This handler runs no search after that dialog closes.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                            Dim cid As String
                            cid = ""
                            cid = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            frmEdit = New frmPersonAdd
                            frmEdit.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the CID lookup when focus leaves the box, but only while tmpEnter is still False.
    ''' Unlike the Enter path, it does not check for an empty box first.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        Dim ds As DataSet
        Dim frmEdit As frmPersonAdd
        If tmpEnter = False Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")

            If ds.Tables(0).Rows.Count = 1 Then
                Me.tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    Dim cid As String
                    cid = ""
                    cid = txtCID.Text
                    ClearData()
                    tmpAdd = True
                    frmEdit = New frmPersonAdd
                    frmEdit.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name search runs only when the PID and CID boxes are empty and SearchForm is empty.
    ''' </summary>
    Private Sub txtName_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Dim frmName As frmNameSearch
        Dim ds As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If Me.txtName.Text <> "" Then
                        ' The name is handed to frmNameSearch through the shared vName, which is
                        ' cleared once the dialog closes.
                        vName = Me.txtName.Text
                        frmName = New frmNameSearch
                        frmName.ShowDialog()
                        vName = ""
                        ' pPID is read after the dialog closes; a non-empty value is looked up as
                        ' a PID in the same way as txtPID_KeyDown.
                        If pPID <> "" Then

                            ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")

                            If ds.Tables(0).Rows.Count = 1 Then
                                Me.tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()

                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                ' Unlike the PID and HN searches, a miss here does not clear the
                                ' form.
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region

End Class
