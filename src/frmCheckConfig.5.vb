' Lists table and field pairs in ListView2, resets the check-configuration editing controls and
' shared state, builds a comma-separated duplicate-field list, and moves the l_configcheck table
' to and from a zipped text file. On export, cmdExportCID_Click takes a folder and calls Exp_Data,
' which writes every l_configcheck row as one pipe-separated line in CheckConfig.txt. The handler
' then zips that file into CheckConfig.zip, deletes the text file and opens Explorer on the
' folder. On import, cmdImportCID_Click extracts the chosen archive into a freshly recreated
' Import folder under the startup path. ImPortData then empties l_configcheck and loads
' CheckConfig.txt using the same column order that the export used.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Imports System.Data.DataTable
Imports System.Data.OleDb.OleDbConnection
Imports System.Data.OleDb.OleDbException
Imports System.Data.OleDb.OleDbCommand
Imports System.Data.OleDb.OleDbDataAdapter
Imports System.Data.OleDb.OleDbType
Imports System.Data.OleDb.OleDbParameter
Imports System.Data.OleDb.OleDbParameterCollection


Partial Public Class frmCheckConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one item per row of the first table. ROWID is the item text, followed by M_TABLE,
    ''' M_FIELD, M_TABLE2 and M_FIELD2 as subitems in that order. DBNull becomes an empty string so
    ''' every item keeps five aligned columns, and any exception, such as a missing column, shows an
    ''' Error002 box.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim iRow() As String
        Dim lvi As ListViewItem
        Dim tmpceck As String
        tmpceck = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            ' Rows are added in table order, and an empty table leaves the list cleared.
            For j = 0 To ds.Tables(0).Rows.Count - 1
                Dim S_DATA As DataRow = ds.Tables(0).Rows(j)


                If Not IsDBNull(S_DATA("ROWID")) Then

                    lvi = ListView2.Items.Add(S_DATA("ROWID"))

                Else

                    lvi = ListView2.Items.Add("")

                End If
                If Not IsDBNull(S_DATA("M_TABLE")) Then

                    lvi.SubItems.Add(S_DATA("M_TABLE"))

                Else

                    lvi.SubItems.Add("")

                End If
                If Not IsDBNull(S_DATA("M_FIELD")) Then

                    lvi.SubItems.Add(S_DATA("M_FIELD"))

                Else

                    lvi.SubItems.Add("")

                End If

                If Not IsDBNull(S_DATA("M_TABLE2")) Then

                    lvi.SubItems.Add(S_DATA("M_TABLE2"))

                Else

                    lvi.SubItems.Add("")

                End If
                If Not IsDBNull(S_DATA("M_FIELD2")) Then

                    lvi.SubItems.Add(S_DATA("M_FIELD2"))

                Else

                    lvi.SubItems.Add("")

                End If

            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user commits a choice, so setting cboFields in
    ''' code does not re-run ShowData.
    ''' </summary>
    Private Sub cboFields_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFields.SelectionChangeCommitted
        ShowData()
    End Sub

    ''' <summary>
    ''' Returns the form to its entry state: GroupBox2 enabled, GroupBox3 disabled and groups 4 to 6
    ''' hidden. It also resets the shared fields S1 to S6 and S_TODAY to the string "0", and clears
    ''' tmpROWID and tmpUpdate.
    ''' </summary>
    Private Sub Cleardata()
        GroupBox2.Enabled = True
        GroupBox3.Enabled = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        txtErrorCode.Text = ""
        txtErrorCodeDesc.Text = ""
        txtErrorCodeRemark.Text = ""
        chkHAVE_DATA.Checked = False
        chkHAVE_FIELD.Checked = False
        optCheckType1.Checked = False
        optCheckType2.Checked = False
        optCheckType3.Checked = False
        optCheckType4.Checked = False
        optCheckType5.Checked = False
        chkS1.Checked = False
        chkS2.Checked = False
        chkS3.Checked = False
        chkS4.Checked = False
        chkS5.Checked = False
        chkS6.Checked = False
        chkS7.Checked = False
        chkMoreZero.Checked = False
        txtS1.Text = ""
        txtS3.Text = ""
        txtS5_EXT.Text = ""
        txtSQL.Text = ""
        Panel1.Visible = False
        txtField2Data.Text = ""
        ' optField2_1 is checked rather than cleared, so one field-2 option stays selected after a
        ' reset.
        optField2_1.Checked = True
        txtDECIMAL.Value = 0
        S1 = "0"
        S2 = "0"
        S3 = "0"
        S4 = "0"
        S5 = "0"
        S6 = "0"
        S_TODAY = "0"
        chkCancle.Checked = False
        chkCancle.Visible = False
        cboFields2.DataSource = Nothing
        ListView2.Items.Clear()

        txtExt92.Text = ""
        txtFieldDup.Text = ""

        tmpROWID = ""
        tmpUpdate = False
    End Sub


    ''' <summary>
    ''' Appends the selected cboFieldDup value, with a comma only when text already exists; picking
    ''' A then B gives "A,B". Values are not checked for repeats, so picking A twice gives "A,A".
    ''' </summary>
    Private Sub cmdAddFieldDup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddFieldDup.Click

        If txtFieldDup.Text = "" Then
            txtFieldDup.Text = cboFieldDup.SelectedValue
        Else
            txtFieldDup.Text = txtFieldDup.Text & "," & cboFieldDup.SelectedValue
        End If

    End Sub

    ''' <summary>
    ''' Empties the duplicate-field list so it can be rebuilt from scratch with cmdAddFieldDup.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        txtFieldDup.Text = ""
    End Sub

    Private Sub cmdExportCID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExportCID.Click
        Dim Path As String = ""
        FolderBrowserDialog1.ShowDialog()
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
        ' Only an empty SelectedPath ends the handler; the dialog's return value is not read.
        If Not TextBox1.Text = "" Then
            Directory.CreateDirectory(TextBox1.Text)

            ' Exp_Data overwrites any existing CheckConfig.txt in the chosen folder.
            Path = TextBox1.Text & "\CheckConfig.txt"
            Exp_Data(Path)

            Dim ZipForge1 As New ComponentAce.Compression.ZipForge.ZipForge

            ' The archive is built only if Exp_Data produced the file. BaseDir set to the folder
            ' stores the entry as a bare CheckConfig.txt, which is the name ImPortData looks for
            ' directly inside the Import folder.
            If System.IO.File.Exists(TextBox1.Text & "\CheckConfig.txt") Then
                Try
                    ZipForge1.FileName = TextBox1.Text & "\CheckConfig.zip"
                    ZipForge1.OpenArchive(System.IO.FileMode.Create)
                    ZipForge1.BaseDir = TextBox1.Text & "\"
                    ZipForge1.AddFiles(TextBox1.Text & "\CheckConfig.txt")
                    ZipForge1.CloseArchive()

                    ' The text file is deleted only after CloseArchive returns; if the archiver
                    ' throws, it remains beside any partial zip.
                    System.IO.File.Delete(TextBox1.Text & "\CheckConfig.txt")


                Catch ex As ComponentAce.Compression.Archiver.ArchiverException
                    System.Console.WriteLine("Message: {0} Error code: {1}", ex.Message, ex.ErrorCode)
                    System.Console.ReadLine()
                End Try

            End If

            Dim processes = New Process()
            processes.StartInfo.FileName = "explorer.exe"
            processes.StartInfo.Arguments = TextBox1.Text
            processes.Start()
            ' WaitForExit blocks this UI thread until the started Explorer process exits.
            processes.WaitForExit()
            processes.Close()
            processes.Dispose()

        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Writes in the system default encoding with append off. spl_char is written before each
    ''' value, empty for the first and "|" afterwards, so values 1, A, B become "1|A|B". A DBNull
    ''' converts to an empty string, giving "1||B".
    ''' </summary>
    Private Sub Exp_Data(ByVal Path As String)
        Dim spl_char As String = ""
        Dim objwriter As New System.IO.StreamWriter(Path, False, System.Text.Encoding.Default)

        Dim ds As DataSet = New DataSet
        Dim ds_2 As DataSet = New DataSet
        Dim sql As String
        Dim tb_Emp1 As New DataTable
        sql = ""

        Try
            ClsDataAccess.Lc_DataAcc.getDB_Conn()

            ' This column order defines the file layout and must match the list passed to
            ' load_table in ImPortData.
            ds_2 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,M_TABLE,M_FIELD,CHECK_TYPE,ERROR_CODE,CODENUMBER,HAVE_DATA,HAVE_FIELD,FIELD_RELATE,FIELD_RELATE_ALL,FIELD_RELATE_DATA,S1,S1_DATA,S2,S3,S3_DATA,S4,S5,S_TODAY,S6,S6_DATA,S_ZERO,S5_TABLE,S5_FIELD,S5_EXT,P_TABLE,P_FIELD,P_EXT,ERROR_DESC,ERROR_REMARK,SQL_STM,USER_REC,D_UPDATE,STATUS,AMOUNT,AMOUNTALL", "l_configcheck", "")

            tb_Emp1 = ds_2.Tables(0)
            For Each dr_row As DataRow In tb_Emp1.Rows
                For Each val As Object In dr_row.ItemArray
                    objwriter.Write(spl_char)
                    spl_char = "|"
                    objwriter.Write(val)
                Next
                ' Resetting the separator keeps each new line from starting with "|".
                spl_char = ""
                objwriter.WriteLine()
            Next


        Catch ex As Exception
            ' Errors go only to the console, and the writer is still closed below, so the file
            ' keeps whatever lines were written before the failure.
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try

        objwriter.Close()
        objwriter.Dispose()
        tb_Emp1.Dispose()

    End Sub


    Private Sub cmdImportCID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportCID.Click
        Dim [OF] As New OpenFileDialog()
        Dim TmpPath As String
        Dim fInfo As FileInfo

        [OF].InitialDirectory = "c:\"
        ' FilterIndex 1 selects the first entry, whose pattern is *.*, so all files are listed by
        ' default.
        [OF].Filter = "zip files (*.zip)|*.*|zip files (*.zip)|*.zip"
        [OF].FilterIndex = 1
        [OF].RestoreDirectory = True

        If [OF].ShowDialog() = DialogResult.OK Then
            TmpPath = [OF].FileName
            fInfo = New FileInfo(TmpPath)
            txtFilename.Text = fInfo.Name
            ' tmpFilename is what ImPortData checks before touching the table.
            tmpFilename = fInfo.Name
            txtFilename2.Text = [OF].FileName
        Else
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        If Not Directory.Exists(Application.StartupPath & "\Import") Then
            Directory.CreateDirectory(Application.StartupPath & "\Import")
            ClsUnzip.unzip.ExtractArchive(txtFilename2.Text, Application.StartupPath & "\Import")
        Else

            ' Recursively deleting the old folder removes files from a previous import, so a stale
            ' CheckConfig.txt cannot be loaded when the new archive lacks one.
            Directory.Delete(Application.StartupPath & "\Import", True)

            Directory.CreateDirectory(Application.StartupPath & "\Import")
            ClsUnzip.unzip.ExtractArchive(txtFilename2.Text, Application.StartupPath & "\Import")
        End If


        ImPortData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImPortData()

        ' The extracted archive must contain CheckConfig.txt at the top of the Import folder, as
        ' written by the export handler.
        If Not File.Exists(Application.StartupPath & "\Import\" & "CheckConfig.txt") Then
            MessageBox.Show("นำเข้าไฟล์ไม่ถูกต้อง", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor

        If tmpFilename = "" Then
            Exit Sub
        End If


        ' Existing rows are removed before loading, so an import replaces the table rather than
        ' merging into it.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("l_configcheck")

        Try

            ' The column list repeats the export's select order, so each pipe-separated field
            ' lands in the matching column.
            ClsBusinessEntity.Lc_BusinessEntity.load_table(Application.StartupPath & "\Import\" & "CheckConfig.txt", "l_configcheck ", "(ROWID,M_TABLE,M_FIELD,CHECK_TYPE,ERROR_CODE,CODENUMBER,HAVE_DATA,HAVE_FIELD,FIELD_RELATE,FIELD_RELATE_ALL,FIELD_RELATE_DATA,S1,S1_DATA,S2,S3,S3_DATA,S4,S5,S_TODAY,S6,S6_DATA,S_ZERO,S5_TABLE,S5_FIELD,S5_EXT,P_TABLE,P_FIELD,P_EXT,ERROR_DESC,ERROR_REMARK,SQL_STM,USER_REC,D_UPDATE,STATUS,AMOUNT,AMOUNTALL)")

        Catch ex As Exception

            MessageBox.Show("(" & ex.Message & ")")

        End Try

        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", ModVariable.vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Cursor.Current = Cursors.Default
    End Sub

End Class
