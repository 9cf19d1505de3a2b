Partial Public Class frmHome
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ListView3 with the larva surveys of the current house (n_mosquito rows of hHID that
    ''' are not deleted), newest first, in the column order set in Load: ROWID, stored DATE_SERV,
    ''' shown date, containers, containers with larvae, last update.
    ''' </summary>
    Private Sub ShowDataMosquito()
        ListView3.Items.Clear()
        Dim dt As DataTable = DialogQuery("SELECT ROWID,DATE_SERV,UNIT,UNIT_FOUND,D_UPDATE FROM n_mosquito WHERE HID = @p0 AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC", hHID)
        For Each r As DataRow In dt.Rows
            Dim item As ListViewItem = ListView3.Items.Add(r("ROWID").ToString)
            item.SubItems.Add(r("DATE_SERV").ToString)
            item.SubItems.Add(Thaidate(r("DATE_SERV")))
            item.SubItems.Add(r("UNIT").ToString)
            item.SubItems.Add(r("UNIT_FOUND").ToString)
            item.SubItems.Add(Thaidate_D_UPDATE(r("D_UPDATE")))
        Next
    End Sub

    ''' <summary>
    ''' strVal is the house's comma-separated CODE_ID list. Each code's description from
    ''' l_configcheck is joined into the tooltip of Label29, as the other forms do for their
    ''' error label.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpErrorDesc As String = ""
        If strVal = "" Then
            ToolTip1.SetToolTip(Label29, "")
            Exit Sub
        End If
        For Each s As String In strVal.Split(","c)
            Dim dt As DataTable = DialogQuery("SELECT ERROR_DESC FROM l_configcheck WHERE ERROR_CODE = @p0", s)
            If dt.Rows.Count > 0 Then
                If tmpErrorDesc = "" Then
                    tmpErrorDesc = dt.Rows(0)("ERROR_DESC").ToString
                Else
                    tmpErrorDesc = tmpErrorDesc & "," & dt.Rows(0)("ERROR_DESC").ToString
                End If
            End If
        Next
        ToolTip1.SetToolTip(Label29, tmpErrorDesc)
    End Sub

    ''' <summary>Stores the picture in PictureBox1 as the house's picture in m_image_home, where ShowImage reads it.</summary>
    Private Sub SavePicture()
        Dim b As Byte()
        Using ms As New System.IO.MemoryStream
            PictureBox1.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            b = ms.ToArray
        End Using
        DialogExec("DELETE FROM m_image_home WHERE HID = @p0", hHID)
        DialogExec("INSERT INTO m_image_home (IMG,HID) VALUES(@p0,@p1)", b, hHID)
    End Sub

    ' Reloads the current house, with its person list and picture gallery, after a person form closes.
    Private Sub ReloadHome()
        Panel5.Controls.Clear()
        ShowHome()
    End Sub

    Private Sub cmdAddPerson_Click(sender As Object, e As EventArgs) Handles cmdAddPerson.Click
        ' A new person is added to the house in hHID.
        pPID = ""
        Dim frm As New frmPersonAdd
        frm.ShowDialog()
        pPID = ""
        ReloadHome()
    End Sub

    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        ' The PID is the third column of the person list.
        For Each item As ListViewItem In ListView2.SelectedItems
            pPID = item.SubItems(2).Text
        Next
        If pPID <> "" Then
            Dim frm As New frmPersonAdd
            frm.ShowDialog()
            ReloadHome()
        End If
        pPID = ""
    End Sub

    Private Sub cmdHEADID_Click(sender As Object, e As EventArgs) Handles cmdHEADID.Click
        ' The head of the household is picked in the person search; cmdAdd stores hHEADID.
        pROWID = ""
        Dim frm As New frmSearchPerson
        frm.ShowDialog()
        If pROWID <> "" Then
            hHEADID = ClsBusiness.Lc_Business.SELECT_NAME_PID_CID(pROWID)
            lblHEADID.Text = ClsBusiness.Lc_Business.SELECT_NAME_PERSON(hHEADID)
            pROWID = ""
        End If
    End Sub

    Private Sub cmdVHVID_Click(sender As Object, e As EventArgs) Handles cmdVHVID.Click
        ' frmVHVID lists the volunteers of the house's village and writes the chosen one to m_home.
        If hHID = "" Then Exit Sub
        Dim frm As New frmVHVID
        frm.ShowDialog()
        Dim dt As DataTable = DialogQuery("SELECT VHVID FROM m_home WHERE HID = @p0", hHID)
        If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("VHVID")) Then
            hVHVID = dt.Rows(0)("VHVID").ToString
            lblVHVID.Text = ClsBusiness.Lc_Business.SELECT_NAME_PERSON(hVHVID)
        End If
    End Sub

    Private Sub cmdDataError_Click(sender As Object, e As EventArgs) Handles cmdDataError.Click
        ' frmErrorList lists the houses with STATUS_AF 0 and hands the chosen HID back in pPID.
        ckFile = "HOME"
        pPID = ""
        Dim frm As New frmErrorList
        frm.ShowDialog()
        If pPID <> "" Then
            hHID = pPID
            ReloadHome()
        End If
        pPID = ""
        CheckError()
    End Sub

    Private Sub cmdPicture_Click(sender As Object, e As EventArgs) Handles cmdPicture.Click
        If hHID = "" Then Exit Sub
        OpenFileDialog1.Filter = "Image files (*.jpg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp"
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Using img As Image = Image.FromFile(OpenFileDialog1.FileName)
            PictureBox1.Image = New Bitmap(img)
        End Using
        ' Kept as Button3 keeps the map picture: the file PicHome\<HID>.png, and m_image_home too
        ' unless vImage is "0".
        Try
            PictureBox1.Image.Save(PicHome & hHID & ".png", System.Drawing.Imaging.ImageFormat.Png)
        Catch ex As Exception
        End Try
        If vImage <> "0" Then SavePicture()
    End Sub

    Private Sub cmdCaptre_Click(sender As Object, e As EventArgs) Handles cmdCaptre.Click
        ' This build has no web camera driver, so no camera is ever found.
        MessageBox.Show("ไม่พบกล้องถ่ายภาพ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

End Class
