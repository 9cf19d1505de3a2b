' Writes a plain SQL dump of the current database from inside the program. Load proposes a
' time-stamped path, and Browse may change it. Backup opens its own connection from the
' ClsDataAccess settings and lists the base tables. For each table it writes DROP and CREATE
' statements, then batched INSERTs whose values SqlValue turns into literals. Foreign key checks
' are off for the whole file, so the tables can be restored in any order.
Imports MySql.Data.MySqlClient

''' <summary>
''' Backs the database up to one .sql file before an update: for every table the structure
''' (SHOW CREATE TABLE) and the rows as INSERT statements. The connection is the one ConnectDB in
''' frmSetup has just loaded into ClsDataAccess.
''' </summary>
Public Class frmBkupData

    Private Sub frmBkupData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The yyyyMMdd_HHmm stamp with the invariant culture gives a Gregorian year and a new name
        ' each minute. A second backup in the same minute overwrites the first.
        txtFile.Text = IO.Path.Combine(Application.StartupPath, "Backup", "his43_" & Now.ToString("yyyyMMdd_HHmm", Globalization.CultureInfo.InvariantCulture) & ".sql")
        lblStatus.Text = ""
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Using dlg As New SaveFileDialog
            dlg.Filter = "SQL (*.sql)|*.sql"
            dlg.FileName = IO.Path.GetFileName(txtFile.Text)
            If dlg.ShowDialog = DialogResult.OK Then txtFile.Text = dlg.FileName
        End Using
    End Sub

    Private Shared Function SqlValue(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return "NULL"
        If TypeOf v Is Byte() Then
            Dim b As Byte() = CType(v, Byte())
            ' Byte arrays become hex literals: bytes 1 and 171 give 0x01AB. An empty array becomes
            ' '' because a bare 0x is not a value.
            Return If(b.Length = 0, "''", "0x" & BitConverter.ToString(b).Replace("-", ""))
        End If
        If TypeOf v Is Date Then Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "'"
        ' Numbers and other formattable values go out unquoted in the invariant culture, so a
        ' decimal is written with a dot.
        If TypeOf v Is IFormattable AndAlso Not TypeOf v Is String Then Return CType(v, IFormattable).ToString(Nothing, Globalization.CultureInfo.InvariantCulture)
        Return "'" & MySqlHelper.EscapeString(v.ToString) & "'"
    End Function

    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        ' The button stays off while the loop runs, because DoEvents would otherwise let a second
        ' click start another backup.
        cmdBackup.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Try
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(txtFile.Text))
            Dim csb As New MySqlConnectionStringBuilder
            csb.Server = ClsDataAccess.G_DBIPServer
            csb.Port = CUInt(Val(ClsDataAccess.G_DBPortServer))
            csb.UserID = ClsDataAccess.G_DBUserName
            csb.Password = ClsDataAccess.G_DBPassword
            csb.Database = ClsDataAccess.G_DBName
            csb.CharacterSet = "utf8"
            ' UTF8Encoding(False) writes no byte-order mark, so the file starts with SET NAMES.
            ' The False for append overwrites an existing file.
            Using conn As New MySqlConnection(csb.ConnectionString), sw As New IO.StreamWriter(txtFile.Text, False, New Text.UTF8Encoding(False))
                conn.Open()
                Dim tables As New List(Of String)
                ' Table names are read into a list first because a connection serves one open
                ' reader at a time, and each table needs further readers.
                Using rd As MySqlDataReader = New MySqlCommand("SHOW FULL TABLES WHERE Table_type = 'BASE TABLE'", conn).ExecuteReader()
                    While rd.Read()
                        tables.Add(rd.GetString(0))
                    End While
                End Using
                sw.WriteLine("SET NAMES utf8;")
                sw.WriteLine("SET FOREIGN_KEY_CHECKS = 0;")
                ' Math.Max keeps the maximum at least 1 when there are no tables.
                ProgressBar1.Maximum = Math.Max(tables.Count, 1)
                ProgressBar1.Value = 0
                For Each t As String In tables
                    lblStatus.Text = t
                    Application.DoEvents()
                    Using rd As MySqlDataReader = New MySqlCommand("SHOW CREATE TABLE `" & t & "`", conn).ExecuteReader()
                        rd.Read()
                        sw.WriteLine("DROP TABLE IF EXISTS `" & t & "`;")
                        sw.WriteLine(rd.GetString(1) & ";")
                    End Using
                    Using rd As MySqlDataReader = New MySqlCommand("SELECT * FROM `" & t & "`", conn).ExecuteReader()
                        Dim n As Integer = 0
                        While rd.Read()
                            Dim vals(rd.FieldCount - 1) As String
                            For i As Integer = 0 To rd.FieldCount - 1
                                vals(i) = SqlValue(rd.GetValue(i))
                            Next
                            ' Rows go in batches of 500 per INSERT. Row 0 opens the statement,
                            ' later rows add a comma, and row 500 closes it with ';' and opens the
                            ' next. So 1200 rows give statements of 500, 500 and 200.
                            sw.Write(If(n Mod 500 = 0, If(n > 0, ";" & vbLf, "") & "INSERT INTO `" & t & "` VALUES ", ","))
                            sw.Write("(" & String.Join(",", vals) & ")")
                            n += 1
                        End While
                        ' An empty table gets no INSERT at all.
                        If n > 0 Then sw.WriteLine(";")
                    End Using
                    ProgressBar1.Value += 1
                Next
                sw.WriteLine("SET FOREIGN_KEY_CHECKS = 1;")
            End Using
            lblStatus.Text = "สำรองข้อมูลเรียบร้อยแล้ว : " & txtFile.Text
            MessageBox.Show("สำรองข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("ไม่สามารถสำรองข้อมูลได้ : " & ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = Cursors.Default
        cmdBackup.Enabled = True
    End Sub
End Class
