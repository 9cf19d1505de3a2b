Partial Public Class frmQueueService
    Inherits System.Windows.Forms.Form

    ''' <summary>Stores the photo in PictureBox1 under the CID in m_image_person, where ShowImage reads it.</summary>
    Private Sub SavePicture()
        Dim b As Byte()
        Using ms As New System.IO.MemoryStream
            PictureBox1.Image.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            b = ms.ToArray
        End Using
        DialogExec("DELETE FROM m_image_person WHERE CID = @p0", txtCID.Text)
        DialogExec("INSERT INTO m_image_person (IMG,CID) VALUES(@p0,@p1)", b, txtCID.Text)
    End Sub

    ''' <summary>Records that the card left the reader; the next insertion reads again (CardInsert).</summary>
    Private Sub CardRemove()
        Status = "Card removed."
    End Sub

    ''' <summary>
    ''' Shows the BMI in Label94 for ages over 5, or the weight-for-height grade of l_bwh_chart
    ''' for younger children. The same routine as in frmServiceDoctor.
    ''' </summary>
    Private Sub BMI()
        Dim BMI As Double = 0
        Dim HEIGHT2 As Integer = 0
        Dim NLEVEL As String = ""
        If CDbl(tmpAge) > 5 Then
            If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
                HEIGHT2 = CInt(txtHEIGHT.Text) / 100
                BMI = CInt(txtWEIGHT.Text) / ((CInt(txtHEIGHT.Text) / 100) * (CInt(txtHEIGHT.Text) / 100))
                BMI = BMI.ToString("0.0")
                Label94.Text = "(BMI = " & BMI.ToString("0.0") & ")"
                If BMI > 24.9 Then
                    Label94.ForeColor = Color.Crimson
                Else
                    Label94.ForeColor = Color.Blue
                End If

            Else
                Label94.ForeColor = Color.Blue
                Label94.Text = ""
            End If
        Else
            Dim WEIGHT As Double = 0
            If Not Double.TryParse(txtWEIGHT.Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, WEIGHT) Then
                Label94.Text = ""
                Exit Sub
            End If
            Dim strWEIGHT As String = WEIGHT.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
            Dim ds7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
                             ("NLEVEL", "l_bwh_chart", " WHERE SEX = '" & tmpSex & "' AND HEIGHT = '" & txtHEIGHT.Text.Replace("\", "\\").Replace("'", "''") & "' AND (WEIGHT_MIN < " & strWEIGHT & " AND WEIGHT_MAX >= " & strWEIGHT & ") ")
            If ds7.Tables(0).Rows.Count > 0 Then
                NLEVEL = ds7.Tables(0).Rows(0)("NLEVEL")
                Select Case NLEVEL
                    Case "1"
                        Label94.Text = "ผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "2"
                        Label94.Text = "ค่อนข้างผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "3"
                        Label94.Text = "สมส่วน"
                        Label94.ForeColor = Color.Blue
                    Case "4"
                        Label94.Text = "ท้วม"
                        Label94.ForeColor = Color.Crimson
                    Case "5"
                        Label94.Text = "ค่อนข้างอ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case "6"
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case Else
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                End Select
            Else
                Label94.Text = ""
            End If
        End If

    End Sub

End Class
