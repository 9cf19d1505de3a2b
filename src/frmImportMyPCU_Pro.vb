' Lets the user pick a zip archive, extracts it into an Import folder under the application
' startup directory and loads the extracted text files into database tables. The rows of
' l_mypcu_import decide which files are loaded and in what order. DRUG_OPD goes through
' ImPortData2, which merges new rows into existing data, and every other entry goes through
' ImPortData, which replaces the table's contents. After each load, the target table's row count
' is added to ListView1, whose columns the Load handler creates first.
Imports System.IO

Public Class frmImportMyPCU_Pro

    ''' <summary>
    ''' Set only when the dialog returns OK; tmpFilepath is the archive extracted below.
    ''' </summary>
    Dim tmpFilename As String = ""
    Dim tmpFilepath As String = ""

    Private Sub frmImportMyPCU_Pro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The column order matches the order in which the import handler adds subitems: sequence
        ' number, entry text, then row count.
        With Me.ListView1
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("รายการที่นำเข้า", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 100, HorizontalAlignment.Right)

        End With

        ListView1.View = System.Windows.Forms.View.Details
        ListView1.GridLines = True

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        Dim objDataset2 As DataSet
        Dim oDialog As OpenFileDialog = New OpenFileDialog()
        Dim file_path As String
        Dim fileInfo As FileInfo

        oDialog.Filter = "zip files (*.zip)|*.*|zip files (*.zip)|*.zip"
        oDialog.FilterIndex = 0
        oDialog.RestoreDirectory = True
        ' On cancel, the text box keeps any earlier name, so the previously chosen archive is
        ' extracted again.
        If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            file_path = oDialog.FileName()
            fileInfo = New FileInfo(file_path)

            txtFilename.Text = fileInfo.Name
            tmpFilename = fileInfo.Name
            tmpFilepath = oDialog.FileName()

        End If

        If txtFilename.Text <> "" Then

            ' An existing Import folder is deleted with its contents before extraction, so no
            ' files from an earlier archive remain.
            If Not Directory.Exists(Application.StartupPath & "\" & "Import") Then
                Directory.CreateDirectory(Application.StartupPath & "\" & "Import")
                unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\" & "Import")
            Else
                Directory.Delete(Application.StartupPath & "\" & "Import", True)
                Directory.CreateDirectory(Application.StartupPath & "\" & "Import")
                unzip.ExtractArchive(tmpFilepath, Application.StartupPath & "\" & "Import")
            End If
        Else
            MessageBox.Show("โปรดระบุไฟล์ที่ต้องการนำเข้าก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The chosen file name must start with "MyEx". This check runs after extraction has
        ' already happened.
        If txtFilename.Text.Substring(0, 4) <> "MyEx" Then
            MessageBox.Show("รูปแบบไฟล์ไม่ถูกต้อง กรุณาตรวจสอบไฟล์ที่นำเข้า!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Each row names a file, FILE_NAME plus ".txt", expected in Import, along with the
        ' IMPORT_DATA text shown in the list. Rows are processed in ROWID order.
        objDataset2 = Lc_Business.SELECT_TABLE("IMPORT_DATA,FILE_NAME", "l_mypcu_import", " ORDER BY ROWID")

        If objDataset2.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To objDataset2.Tables(0).Rows.Count - 1


                Dim data As String = objDataset2.Tables(0).Rows(i)("IMPORT_DATA")
                Dim FILE_NAME As String = objDataset2.Tables(0).Rows(i)("FILE_NAME")

                If FILE_NAME = "DRUG_OPD" Then
                    ImPortData2(Application.StartupPath & "\" & "Import" & "\" & FILE_NAME & ".txt", FILE_NAME)

                Else
                    ImPortData(Application.StartupPath & "\" & "Import" & "\" & FILE_NAME & ".txt", FILE_NAME)
                End If

                ' The count comes from the lowercased name; for example, FILE_NAME "PERSON" is
                ' counted from my_person.
                Dim ds2 As DataSet = Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", "my_" & FILE_NAME.ToLower & "", "")
                Dim lvi As ListViewItem = New ListViewItem()
                lvi.UseItemStyleForSubItems = False
                lvi.Text = (i + 1)
                lvi.SubItems.Add(data)
                If ds2.Tables(0).Rows.Count > 0 Then
                    lvi.SubItems.Add(CInt(ds2.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0"))
                Else
                    lvi.SubItems.Add(0)
                End If
                ListView1.Items.Add(lvi)
                ' Shading depends only on the new item's own index, so items 0, 2, 4 get Honeydew
                ' and the others keep the default.
                For j As Integer = 0 To Me.ListView1.Items.Count - 1
                    If lvi.Index Mod 2 = 0 Then
                        lvi.BackColor = Color.Honeydew
                        lvi.SubItems(0).BackColor = Color.Honeydew
                        lvi.SubItems(1).BackColor = Color.Honeydew
                        lvi.SubItems(2).BackColor = Color.Honeydew
                    End If
                Next
                Me.ListView1.Refresh()
            Next

        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
        MessageBox.Show("นำเข้าข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub
    Private Sub ImPortData(ByVal Path As String, ByVal File As String)

        Dim My_Table As String = ""

        My_Table = "my_" & File

        ' The table is emptied before the load, so it ends up holding only this file's rows.
        ' Truncate errors are outside the Try and reach the caller, while load errors are shown
        ' and the loop continues.
        Lc_BusinessEntity.Turncate_table(My_Table)
        Try
            Lc_BusinessEntity.load_table4(Path, My_Table, "")

        Catch ex As Exception

            MessageBox.Show("(" & ex.Message & ")")
        End Try

    End Sub

    Private Sub ImPortData2(ByVal Path As String, ByVal File As String)

        Dim My_Table_Tmp As String = ""
        Dim My_Table As String = ""

        My_Table_Tmp = "tmp_my_" & File

        My_Table = "my_" & File

        ' Only the temporary table is emptied; my_drug_opd keeps its earlier rows.
        Lc_BusinessEntity.Turncate_table(My_Table_Tmp)
        Try
            Lc_BusinessEntity.load_table4(Path, My_Table_Tmp, "")

            ' Only rows whose CID, DATE_SERV, DIDSTD and HOSPCODE combination is not already in
            ' my_drug_opd are copied, so importing the same file again adds no duplicates.
            Lc_BusinessEntity.Insert_from_tmp(My_Table, My_Table_Tmp, " WHERE (CID,DATE_SERV,DIDSTD,HOSPCODE) NOT IN(SELECT CID,DATE_SERV,DIDSTD,HOSPCODE FROM my_drug_opd)  ")

        Catch ex As Exception

            MessageBox.Show("(" & ex.Message & ")")
        End Try

    End Sub

End Class
