' Runs a person lookup form whose grid columns cover birth control and pregnancy outcomes, fed by
' searches on PID, HN, CID or name. Each search resolves to exactly one m_person row, skipping
' rows with STATUS_AF '8', and stores that row's CID in the shared tmpCID before calling
' SearchData. Pressing Enter on an empty box moves focus along PID, HN, CID, name. On load the
' form fills the village picker, focuses the box chosen by vPSEARCH and shows cmdDataError when
' m_women has STATUS_AF '0' rows. Timer1 fires contest once to test the remote server from
' l_config_mypcu_pro.
Imports System.Threading

Imports System.IO.File

Imports MySql.Data.MySqlClient

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports ICSharpCode.SharpZipLib.Zip

Imports System.IO.Compression

Partial Public Class frmWomen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F12 resets the form through ClearDataWomen; every other key falls through with no effect.
    ''' </summary>
    Private Sub frmWomen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F12
                Call ClearDataWomen()
        End Select

    End Sub

    Private Sub frmWomen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Label17.Text = ""
        lblUpdate.Text = ""
        Label24.Text = ""

        Dim vSql As DataSet

        '-------------------------- Start คอลลัมน์ ListView1 
        With ListView1
            ' ROWID here and CODE_ID at the end have width 0, so each item carries its identifiers
            ' without showing them.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("การคุมกำเนิด", 100, HorizontalAlignment.Center)
            .Columns.Add("ไม่คุมกำเนิด", 100, HorizontalAlignment.Center)
            .Columns.Add("บุตรทั้งหมด", 80, HorizontalAlignment.Center)
            .Columns.Add("มีชีวิต", 80, HorizontalAlignment.Center)
            .Columns.Add("แท้ง", 80, HorizontalAlignment.Center)
            .Columns.Add("ตายคลอด", 80, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        '-------------------------- End คอลลัมน์ ListView1 
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The value TV joins TAMBOL_ID and VILLAGE, so tambol "01" with village "03" gives "0103",
        ' while VILLNAME shows the village number and then the tambol name. The join keeps only
        ' areas whose province, amphur and tambol match a row in l_cat.
        vSql = Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        With cboVillage
            ' With no matching areas the combo stays unbound, and setting SelectedIndex is skipped
            ' because index 0 would not exist.
            If vSql.Tables(0).Rows.Count > 0 Then
                .DataSource = vSql.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End If
        End With

        ' vPSEARCH values "1" to "4" choose the first search box to focus; any other value leaves
        ' focus where the form puts it.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If
        Call CheckError()

        ' Delete and Save start disabled; nothing in this load turns them back on.
        cmdDel.Enabled = False
        cmdSave.Enabled = False

    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The timer switches itself off after one call to contest, so the connection test runs
        ' once each time Timer1 is enabled.
        Timer1.Interval = 100

        Call contest()

        Timer1.Enabled = False

    End Sub
    ''' <summary>
    ''' Makes the data-error button visible only when m_women holds at least one row with STATUS_AF
    ''' '0'.
    ''' </summary>
    Private Sub CheckError()

        Dim vSql As DataSet
        vSql = Lc_Business.SELECT_TABLE("ROWID", " m_women  ", "WHERE  STATUS_AF = '0' ")
        With vSql
            If .Tables(0).Rows.Count > 0 Then
                cmdDataError.Visible = True
            Else
                cmdDataError.Visible = False
            End If
        End With

    End Sub
    ''' <summary>
    ''' Copies the server settings from the l_config_mypcu_pro row with ROWID '01' into the G_*3
    ''' globals, then tries getDB_Conn_db3 and enables cmdOnline only on success. When that row is
    ''' missing, the globals keep whatever values they already held.
    ''' </summary>
    Private Sub contest()

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim vSql As DataSet
        Dim strHostS As String = ""
        Dim strUserS As String = ""
        Dim strPassS As String = ""
        Dim strDBNameS As String = ""
        Dim strPortS As String = ""

        vSql = Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If vSql.Tables(0).Rows.Count > 0 Then
            strHostS = CStr(vSql.Tables(0).Rows(0)("HOST"))
            strUserS = CStr(vSql.Tables(0).Rows(0)("USERNAME"))
            strPassS = CStr(vSql.Tables(0).Rows(0)("PASSWORD"))
            strPortS = CStr(vSql.Tables(0).Rows(0)("PORT"))
            strDBNameS = CStr(vSql.Tables(0).Rows(0)("DATABASENAME"))

            G_DBIPServer3 = strHostS
            G_DBPortServer3 = strPortS
            G_DBUserName3 = strUserS
            G_DBPassword3 = strPassS
            G_DBName3 = strDBNameS
        End If
        ' A failed connection and a thrown exception both leave cmdOnline disabled, so the form
        ' stays usable offline.
        Try
            If Lc_DataAcc3.getDB_Conn_db3() = True Then ' เปิดการเชื่อต่อ database server
                cmdOnline.Enabled = True
            Else
                cmdOnline.Enabled = False
            End If
        Catch ex As Exception
            cmdOnline.Enabled = False

        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default


    End Sub

    ''' <summary>
    ''' Runs on Enter only. A blank PID passes focus to the HN box. One match loads the person
    ''' through tmpCID, two or more show an error and load nothing, and no match warns and clears
    ''' the form.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Dim vSql As DataSet
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then

                    ' The text is escaped because it is spliced into the WHERE clause.
                    vSql = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
                    If vSql.Tables(0).Rows.Count = 1 Then
                        tmpCID = vSql.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf vSql.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If

            End If
        Catch ex As Exception
            ' Lookup exceptions are shown to the user rather than swallowed, unlike the CID and
            ' name handlers.
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the PID search but matches on HN. A blank HN passes focus to the CID
    ''' box.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Dim vSql As DataSet
        Try
            If e.KeyCode = Keys.Enter Then

                If txtHN.Text <> "" Then
                    vSql = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & MySqlHelper.EscapeString(txtHN.Text) & "' AND STATUS_AF <> '8' ")
                    If vSql.Tables(0).Rows.Count = 1 Then
                        tmpCID = vSql.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf vSql.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Call ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the CID with mask characters removed, so a mask of only underscores and spaces counts
    ''' as empty and passes focus to the name box.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Dim vSql As DataSet

        Try
            If e.KeyCode = Keys.Enter Then
                ' Setting tmpEnter tells txtCID_Leave, which fires as focus moves on, not to run
                ' the same lookup a second time.
                tmpEnter = True
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then

                    txtName.Select()
                Else
                    ' The cleaned digits go through EnCode before the compare, so the CID column
                    ' is matched on EnCode's output. tmpCID then receives the stored CID value,
                    ' not the typed digits.
                    vSql = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(EnCode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If vSql.Tables(0).Rows.Count = 1 Then
                        tmpCID = vSql.Tables(0).Rows(0)("CID").ToString
                        SearchData()

                    ElseIf vSql.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else

                        ' When no person has this CID, the user may add one: Yes clears the form,
                        ' sets tmpAdd and opens frmPersonAdd modally, while No leaves the form
                        ' unchanged.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                            Dim vCID As String = ""
                            vCID = txtCID.Text
                            Call ClearData()
                            tmpAdd = True

                            Dim form As New frmPersonAdd
                            form.ShowDialog()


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
    ''' Covers leaving the CID box without Enter, for example by Tab or mouse. It runs the same
    ''' lookup and the same offer to add a person, but only while tmpEnter is False. There is no Try
    ''' here, so a lookup exception is not caught in this handler.
    ''' </summary>
    Private Sub txtCID_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        Dim vSql As DataSet
        If txtCID.Text.Replace("_", "").Replace(" ", "") <> "" Then
            If tmpEnter = False Then
                vSql = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(EnCode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If vSql.Tables(0).Rows.Count = 1 Then
                    tmpCID = vSql.Tables(0).Rows(0)("CID").ToString
                    SearchData()

                ElseIf vSql.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else

                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                        Dim vCID As String = ""
                        vCID = txtCID.Text
                        Call ClearData()
                        tmpAdd = True

                        Dim form As New frmPersonAdd
                        form.ShowDialog()

                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' A name search runs only while the PID and CID boxes are blank and SearchForm is empty. The
    ''' typed name passes to frmNameSearch through vName, which is reset once the dialog closes.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Dim form As frmNameSearch
        Dim vSql As DataSet

        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        form = New frmNameSearch
                        form.ShowDialog()
                        vName = ""
                        ' pPID is read after frmNameSearch closes; when it is empty, nothing is
                        ' loaded. A chosen PID is looked up again in m_person. Unlike the PID
                        ' search, no match here warns without clearing the form.
                        If pPID <> "" Then
                            vSql = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If vSql.Tables(0).Rows.Count = 1 Then
                                tmpCID = vSql.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf vSql.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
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
    ''' <summary>
    ''' Hands both the surname and the given name to frmNameSearch through vLname and vName, then
    ''' resolves the chosen pPID the same way the name search does.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Dim form As frmNameSearch
        Dim vSql As DataSet

        Try
            If e.KeyCode = Keys.Enter Then
                ' The surname search runs under the same conditions as the name search.
                If txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        form = New frmNameSearch
                        form.ShowDialog()
                        vLname = ""
                        vName = ""
                        If pPID <> "" Then
                            vSql = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' AND STATUS_AF <> '8' ")
                            If vSql.Tables(0).Rows.Count = 1 Then
                                tmpCID = vSql.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf vSql.Tables(0).Rows.Count > 1 Then
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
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

End Class
