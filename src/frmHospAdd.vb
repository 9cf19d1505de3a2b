' Lets the user register a hospital by code, name and location (province, district, subdistrict,
' village), either by hand or by importing a zip archive, and shows a web page whose address is
' kept in the l_web table. Province, district and subdistrict each have a text box for the code
' and a combo box for the name. Picking from a combo copies its value into the text box and
' reloads the next level's list, and typing a code and pressing Enter reloads it too. CheckData
' runs after nearly every edit, colours missing or invalid fields pink and stores the overall
' result in ChkData, which the save button reads. Imports pass through a folder under the startup
' path, then a temporary table, then l_hospitals.
Imports System.IO
Imports System.Text

Public Class frmHospAdd
    Private tmpAddress As String = ""
    ''' <summary>
    ''' Result of the last CheckData run. It starts True and is only read by the save handler, so it
    ''' reflects the fields as they were at the last edit, not at click time.
    ''' </summary>
    Private ChkData As Boolean = True
    ''' <summary>
    ''' Name and full path of the archive chosen in cmdBrowse_Click; cmdImport_Click extracts from
    ''' the path while checking the name shown in txtFilename.
    ''' </summary>
    Private tmpFilename As String = ""
    Private tmpFilepath As String = ""
    Private Sub frmHospAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        ' Reads the stored search page address from the l_web row named HOSP_SEARCH; only the
        ' first returned row is used.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("URL", "l_web", " WHERE WEB_NAME = 'HOSP_SEARCH' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtAddress.Text = ds.Tables(0).Rows(0)("URL")

            Try
                Dim sb3 As New StringBuilder
                sb3.Append(ds.Tables(0).Rows(0)("URL"))
                ' Navigation errors are reported in a message box rather than stopping the form
                ' from loading.
                Me.WebBrowser1.Navigate(sb3.ToString())
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Problem encountered while retrieving google map")
            End Try
        End If

        ' Fills the province combo; GROUP BY PROVINCE_NAME collapses repeated l_catm rows into one
        ' entry per province, with the province ID as the value later copied into the text box.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVINCE_ID,PROVINCE_NAME ", "l_catm", "GROUP BY PROVINCE_NAME ")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboCHANGWAT
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVINCE_NAME"
                .ValueMember = "PROVINCE_ID"    'DB
                .SelectedIndex = 0
            End With

        End If
    End Sub

    ''' <summary>
    ''' Reloads the stored address, discarding any unsaved edit in txtAddress, and navigates back to
    ''' it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("URL", "l_web", " WHERE WEB_NAME = 'HOSP_SEARCH' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtAddress.Text = ds.Tables(0).Rows(0)("URL")

            Try
                Dim sb3 As New StringBuilder
                sb3.Append(ds.Tables(0).Rows(0)("URL"))
                Me.WebBrowser1.Navigate(sb3.ToString())
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Problem encountered while retrieving google map")
            End Try
        End If
    End Sub
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        ' Saves the typed address back to the HOSP_SEARCH row; SqlText escapes quotes so the text
        ' stays inside the SQL literal.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("l_web", "URL = '" & SqlText(txtAddress.Text) & "'", "WEB_NAME = 'HOSP_SEARCH'")

    End Sub
    ''' <summary>
    ''' Enter in the province code box rebuilds the district list for that code, then validates and
    ''' moves focus to the district code box; any exception, including a failed query, is silently
    ''' ignored.
    ''' </summary>
    Private Sub txtCHANGWat_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCHANGWAT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Dim ds2 As DataSet
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    With cboAMPHUR
                        .DataSource = ds2.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"
                        .ValueMember = "AMPHUR_ID"    'DB
                        .SelectedIndex = 0
                    End With
                Else
                    ' With no districts found, the data source is dropped first because
                    ' Items.Clear is not allowed while a DataSource is bound.
                    cboAMPHUR.DataSource = Nothing
                    cboAMPHUR.Items.Clear()
                End If
                CheckData()
                txtAMPUR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub txtCHANGWat_Leave(sender As Object, e As EventArgs) Handles txtCHANGWAT.Leave
        CheckData()

    End Sub

    ''' <summary>
    ''' Picking a province writes its ID into the text box and reloads districts with the first one
    ''' selected; txtAMPUR keeps its old value, so CheckData may mark it pink until a district is
    ''' picked.
    ''' </summary>
    Private Sub cboCHANGWat_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCHANGWAT.SelectionChangeCommitted
        txtCHANGWAT.Text = cboCHANGWAT.SelectedValue

        Dim ds2 As DataSet
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboAMPHUR
                .DataSource = ds2.Tables(0)
                .DisplayMember = "AMPHUR_NAME"
                .ValueMember = "AMPHUR_ID"    'DB
                .SelectedIndex = 0
            End With
        Else
            cboAMPHUR.DataSource = Nothing
            cboAMPHUR.Items.Clear()
        End If
        CheckData()
        txtCHANGWAT.Select()
    End Sub
    ''' <summary>
    ''' Enter in the district code box loads subdistricts from l_cat using both the province and
    ''' district codes, then validates and moves to the subdistrict box.
    ''' </summary>
    Private Sub txtAMPUR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAMPUR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim ds3 As DataSet
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' AND AMPHUR_ID = '" & txtAMPUR.Text & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If ds3.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON
                        .DataSource = ds3.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"    'DB
                        .SelectedIndex = 0
                    End With

                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
                CheckData()
                txtTAMBON.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtAMPUR_Leave(sender As Object, e As EventArgs) Handles txtAMPUR.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' Same as the Enter path of txtAMPUR_KeyDown, but driven by the combo: the selected district
    ''' ID is copied into txtAMPUR first so the query uses it.
    ''' </summary>
    Private Sub cboAMPHUR_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAMPHUR.SelectionChangeCommitted
        txtAMPUR.Text = cboAMPHUR.SelectedValue
        Dim ds2 As DataSet
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' AND AMPHUR_ID = '" & txtAMPUR.Text & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboTAMBON
                .DataSource = ds2.Tables(0)
                .DisplayMember = "TAMBOL_NAME"
                .ValueMember = "TAMBOL_ID"    'DB
                .SelectedIndex = 0
            End With

        Else
            cboTAMBON.DataSource = Nothing
            cboTAMBON.Items.Clear()
        End If
        CheckData()
        txtAMPUR.Select()
    End Sub

    ''' <summary>
    ''' Subdistrict is the last cascading level, so choosing one only copies its ID and revalidates.
    ''' </summary>
    Private Sub cboTAMBON_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTAMBON.SelectionChangeCommitted
        txtTAMBON.Text = cboTAMBON.SelectedValue
        txtTAMBON.Select()
        CheckData()

    End Sub

    Private Sub txtTAMBON_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTAMBON.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
                txtVILLAGE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving the subdistrict box always sends focus to the village box, even when the user tabbed
    ''' or clicked elsewhere.
    ''' </summary>
    Private Sub txtTAMBON_Leave(sender As Object, e As EventArgs) Handles txtTAMBON.Leave
        CheckData()
        txtVILLAGE.Select()
    End Sub
    Private Sub txtVILLAGE_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVILLAGE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtVILLAGE_Leave(sender As Object, e As EventArgs) Handles txtVILLAGE.Leave
        CheckData()
    End Sub

    ''' <summary>
    ''' Validates the required fields in the order province, district, subdistrict, village, name.
    ''' Each failing field turns light pink and clears ChkData; each passing code field turns
    ''' yellow, and the name returns to the normal window colour. Valid codes are pushed back into
    ''' the combos, so the district and subdistrict lists are rebound on every call.
    ''' </summary>
    Private Sub CheckData()
        ChkData = True
        If txtCHANGWAT.Text = Nothing Then
            txtCHANGWAT.BackColor = Color.LightPink
            ChkData = False
        Else

            ' The province code is checked by ModEnCrypt.CheckCHANGWat_ALL; the district and
            ' subdistrict checks below also receive the parent codes, so their result depends on
            ' those codes too.
            If Not ModEnCrypt.CheckCHANGWat_ALL(txtCHANGWAT.Text) Then
                txtCHANGWAT.BackColor = Color.LightPink
                ChkData = False
            Else
                txtCHANGWAT.BackColor = Color.FromArgb(255, 255, 128)

                ' Syncs the combo to the typed code so the displayed name matches it.
                cboCHANGWAT.SelectedValue = txtCHANGWAT.Text
            End If
        End If

        If txtAMPUR.Text = Nothing Then
            txtAMPUR.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not ModEnCrypt.CheckAMPUR_ALL(txtCHANGWAT.Text, txtAMPUR.Text) Then
                txtAMPUR.BackColor = Color.LightPink
                ChkData = False

            Else
                txtAMPUR.BackColor = Color.FromArgb(255, 255, 128)


                Dim ds2 As DataSet
                ' Rebinding resets the district combo to its first row, so the typed code is
                ' selected again right after.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("AMPHUR_ID,AMPHUR_NAME ", "l_catm", "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "'  GROUP BY AMPHUR_ID,AMPHUR_NAME ")
                If ds2.Tables(0).Rows.Count > 0 Then
                    With cboAMPHUR
                        .DataSource = ds2.Tables(0)
                        .DisplayMember = "AMPHUR_NAME"
                        .ValueMember = "AMPHUR_ID"    'DB
                        .SelectedIndex = 0
                    End With
                Else
                    cboAMPHUR.DataSource = Nothing
                    cboAMPHUR.Items.Clear()
                End If
                cboAMPHUR.SelectedValue = txtAMPUR.Text
            End If
        End If
        If txtTAMBON.Text = Nothing Then
            txtTAMBON.BackColor = Color.LightPink
            ChkData = False
        Else
            If Not ModEnCrypt.CheckTAMBON_ALL(txtCHANGWAT.Text, txtAMPUR.Text, txtTAMBON.Text) Then
                txtTAMBON.BackColor = Color.LightPink
                ChkData = False

            Else
                txtTAMBON.BackColor = Color.FromArgb(255, 255, 128)
                Dim ds3 As DataSet
                ' Same rebind-then-reselect pattern for subdistricts, filtered by both parent
                ' codes.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("TAMBOL_ID,TAMBOL_NAME ", "l_cat", "WHERE PROVINCE_ID = '" & txtCHANGWAT.Text & "' AND AMPHUR_ID = '" & txtAMPUR.Text & "' GROUP BY TAMBOL_ID,TAMBOL_NAME ")
                If ds3.Tables(0).Rows.Count > 0 Then
                    With cboTAMBON
                        .DataSource = ds3.Tables(0)
                        .DisplayMember = "TAMBOL_NAME"
                        .ValueMember = "TAMBOL_ID"    'DB
                        .SelectedIndex = 0
                    End With

                Else
                    cboTAMBON.DataSource = Nothing
                    cboTAMBON.Items.Clear()
                End If
                cboTAMBON.SelectedValue = txtTAMBON.Text
            End If
        End If

        If txtVILLAGE.Text = Nothing Then
            txtVILLAGE.BackColor = Color.LightPink
            ChkData = False
        Else

            txtVILLAGE.BackColor = Color.FromArgb(255, 255, 128)
            ' Normalises the village number to two digits: "5" becomes "05", "12" stays "12" and
            ' "123" stays "123"; text that CInt cannot convert throws an exception out of
            ' CheckData.
            txtVILLAGE.Text = CInt(txtVILLAGE.Text).ToString("00")
        End If

        If txtHname.Text = "" Then
            txtHname.BackColor = Color.LightPink
            ChkData = False
        Else
            txtHname.BackColor = SystemColors.Window
        End If

    End Sub

    ''' <summary>
    ''' Saves one hospital: rejects a code already in l_hospitals, then requires the last CheckData
    ''' result to be True, then inserts the row with STATUS '1'.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("* ", "l_hospitals", "WHERE HOSPCODE = '" & SqlText(txtHospCode.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("มีหน่วยบริการนี้แล้ว!!! ไม่สามารถบันทึกได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If
        If Not ChkData Then
            MessageBox.Show("กรุณาบันทึกข้อมูลให้ครบถ้วน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Try
            ' The value order must match the column list: code, name, village, subdistrict,
            ' district, province, status. An exception skips the success message and is swallowed.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_hospitals (HOSPCODE,HOSPNAME,MOO,TAM,AMP,PROVINCE_ID,STATUS)", "'" & SqlText(txtHospCode.Text) & "','" & SqlText(txtHname.Text) & "','" & txtVILLAGE.Text & "','" & txtTAMBON.Text & "','" & txtAMPUR.Text & "','" & txtCHANGWAT.Text & "','1'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            'ดักจับ SQL Runer
        End Try
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling backslashes and then quotes, so
    ''' a'b\ becomes a''b\\; Nothing gives an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Remembers the chosen archive's name and full path and enables the import button; cancelling
    ''' leaves the previous choice in place.
    ''' </summary>
    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Dim path As String
        Dim Filetext As System.IO.FileInfo
        Dim objOpenFileDialog As New OpenFileDialog

        objOpenFileDialog.Filter = "zip files (*.zip)|*.*|zip files (*.zip)|*.zip"
        objOpenFileDialog.FilterIndex = 0
        objOpenFileDialog.RestoreDirectory = True

        If objOpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            path = objOpenFileDialog.FileName
            Filetext = New System.IO.FileInfo(path)
            txtFilename.Text = Filetext.Name
            tmpFilename = Filetext.Name
            tmpFilepath = objOpenFileDialog.FileName()
            cmdImport.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Imports hospitals from a zip whose name starts with "hos". The Import folder under the
    ''' startup path is recreated empty and the archive is extracted into it. Then hospitals.txt is
    ''' loaded into tmp_hospitals, rows whose HOSPCODE already exists in l_hospitals are deleted
    ''' from the temp table, and the rest is copied to l_hospitals.
    ''' </summary>
    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click

        If txtFilename.Text = "" Then
            MessageBox.Show("กรุณาเลือกไฟล์ที่ต้องการนำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        If Not txtFilename.Text.Substring(0, 3) = "hos" Then
            MessageBox.Show("รูปแบบไฟล์ไม่ถูกต้อง กรุณาตรวจสอบไฟล์ที่นำเข้า!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        If txtFilename.Text <> "" Then
            If Not Directory.Exists(Application.StartupPath & "\Import") Then
                Directory.CreateDirectory(Application.StartupPath & "\Import")
                ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\Import")
            Else
                ' Deleting recursively clears files from any earlier import, so only this
                ' archive's contents are read.
                Directory.Delete(Application.StartupPath & "\Import", True)
                Directory.CreateDirectory(Application.StartupPath & "\Import")
                ClsUnzip.unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\Import")
            End If
        Else
            MessageBox.Show("โปรดระบุไฟล์ที่ต้องการนำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cmdBrowse.Focus()
        End If

        Try

            Import_DATA(Application.StartupPath & "\Import\hospitals.txt", "tmp_hospitals")
            ' Codes already present are removed from the temp table before the copy, so the copy
            ' only adds new hospitals.
            ClsBusinessEntity.Lc_BusinessEntity.Delete_table("tmp_hospitals", " WHERE HOSPCODE IN(SELECT HOSPCODE FROM l_hospitals)")
            ClsBusinessEntity.Lc_BusinessEntity.Insert_from_tmp("l_hospitals", "TMP_HOSPITALS", "")


        Catch ex As Exception

        End Try

        Cursor.Current = Cursors.Default
        ' Shown after the try block whatever happened inside it, since errors raised by the import
        ' steps are caught and discarded.
        MessageBox.Show("นำกลับข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Gets the shared connection, then loads a text file into the named table through load_table.
    ''' A missing file is ignored silently, while other errors are shown and rethrown to the caller.
    ''' </summary>
    Public Sub Import_DATA(ByVal Path As String, ByVal File As String)
        Dim cls_conn As ClsDataAccess = ClsDataAccess.Lc_DataAcc
        cls_conn.getDB_Conn()

        Try

            ClsBusinessEntity.Lc_BusinessEntity.load_table(Path, File, "")

        Catch FNF As FileNotFoundException

        Catch Exp As Exception
            MessageBox.Show("(" + Exp.Message + ")")
            Throw Exp
        End Try
    End Sub

    ''' <summary>
    ''' Enter navigates the browser to the typed address without saving it; cmdAdd_Click does the
    ''' saving.
    ''' </summary>
    Private Sub txtAddress_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAddress.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Try
                    Dim sb3 As New StringBuilder
                    sb3.Append(txtAddress.Text)
                    Me.WebBrowser1.Navigate(sb3.ToString())
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Problem encountered while retrieving google map")
                End Try
            End If

        Catch ex As Exception

        End Try
    End Sub


End Class
