Imports DPUruNet

Partial Public Class frmProvider
    Inherits System.Windows.Forms.Form

    ''' <summary>CheckData sets this False when a required field fails; cmdSave then asks before saving.</summary>
    Dim ChkData As Boolean = True

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' strVal is the provider's comma-separated CODE_ID list. Each code's description from
    ''' l_configcheck is joined into the tooltip of lblErrorCode.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpErrorDesc As String = ""
        If strVal = "" Then Exit Sub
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
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The provider's photo is chosen from a file and kept under the CID, where ListView1Action
        ' reads it back: the file PicPer\<CID>.png when vImage is "0", else m_image_person.
        Dim vCIDPic As String = txtCID.Text.Replace("_", "").Replace(" ", "")
        If vCIDPic = "" Then
            MessageBox.Show("กรุณากำหนดเลขประชาชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        OpenFileDialog1.Filter = "Image files (*.jpg;*.png;*.bmp)|*.jpg;*.jpeg;*.png;*.bmp"
        If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Using img As Image = Image.FromFile(OpenFileDialog1.FileName)
            PictureBox1.Image = New Bitmap(img)
        End Using
        If vImage = "0" Then
            PictureBox1.Image.Save(PicPer & vCIDPic & ".png", System.Drawing.Imaging.ImageFormat.Png)
        Else
            Dim b As Byte()
            Using ms As New System.IO.MemoryStream
                PictureBox1.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                b = ms.ToArray
            End Using
            DialogExec("DELETE FROM m_image_person WHERE CID = @p0", vCIDPic)
            DialogExec("INSERT INTO m_image_person (IMG,CID) VALUES(@p0,@p1)", b, vCIDPic)
        End If
    End Sub

    Private Sub cmdFingerPrint_Click(sender As Object, e As EventArgs) Handles cmdFingerPrint.Click
        ' Enrolment needs a fingerprint reader; without one the user is told, as frmFingerIdentify does.
        Using readers As ReaderCollection = ReaderCollection.GetReaders()
            If readers.Count = 0 Then
                MessageBox.Show("ไม่พบเครื่องสแกนลายนิ้วมือ โปรดตรวจสอบการเชื่อมต่อเครื่องอีกครั้ง")
                Exit Sub
            End If
        End Using
    End Sub

End Class
