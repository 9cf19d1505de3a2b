''' <summary>
''' Plain stand-in for the map picker: it shows the address handed over in vHomeAddress (and the
''' house name in hHouseName), starts from the coordinates in hLatitude/hLongitude, and on OK hands
''' the typed point back through vLatitude and vLongitude. Closing without OK hands back nothing.
''' </summary>
Public Class frmGoogleMaps

    Private Sub frmGoogleMaps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAddress.Text = ("" & hHouseName & " " & vHomeAddress).Trim
        txtLATITUDE.Text = "" & hLatitude
        txtLONGITUDE.Text = "" & hLongitude
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim lat, lng As Double
        If Not Double.TryParse(txtLATITUDE.Text.Trim, Globalization.NumberStyles.Float, inv, lat) Or Not Double.TryParse(txtLONGITUDE.Text.Trim, Globalization.NumberStyles.Float, inv, lng) _
           OrElse Math.Abs(lat) > 90 OrElse Math.Abs(lng) > 180 Then
            MessageBox.Show("บันทึกพิกัดไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLATITUDE.Select()
            Exit Sub
        End If
        vLatitude = lat.ToString("0.000000", inv)
        vLongitude = lng.ToString("0.000000", inv)
        Me.Close()
    End Sub

    Private Sub frmGoogleMaps_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
