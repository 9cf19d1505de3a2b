' Opens the portal in an embedded browser, signs in with the shared credentials, searches for the
' current citizen ID, and collects a date of death from the user. Load prompts for credentials
' through frmNHSOlogin when either one is empty. It then navigates, waits for the page and enables
' Timer1, whose single tick logs in, waits again and fills the search. Button2 returns the date
' through dDDEATH and closes the form, and closing forgets the credentials when nhsoRem is "0".
Imports System.Windows.Forms
Imports System.Text

Class frmWebUCtrans
    Private Sub frmWebUCtrans_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on every close, including the one from Button2, so a "0" makes the next
        ' opening prompt for credentials again.
        If nhsoRem = "0" Then
            nhsoUsername = ""
            nhsoPassword = ""
        End If
    End Sub

    Private Sub frmWebUCtrans_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The code carries on after the dialog whether or not it filled both values.
        If nhsoUsername = "" Or nhsoPassword = "" Then
            Dim frm As New frmNHSOlogin
            frm.ShowDialog()
        End If

        Dim strHTML As New Text.StringBuilder
        WebBrowser1.Navigate("https://uctran.nhso.go.th/uctrans/")
        ' Pumps messages until the first page completes, so the timer never starts before a
        ' document exists.
        While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        End While
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The tick disables the timer below, so each enabling gives exactly one pass.
        Timer1.Interval = 500

        If (nhsoUsername <> "" Or nhsoPassword <> "") AndAlso IsHttpsPage() Then
            WebBrowser1.Document.GetElementById("login:username").SetAttribute("value", nhsoUsername)
            WebBrowser1.Document.GetElementById("login:password").SetAttribute("value", nhsoPassword)
            Dim doc As HtmlElementCollection = WebBrowser1.Document.All
            ' The login control is an image input, found by scanning every element for type image
            ' and a matching src. Each match is clicked.
            For Each link As HtmlElement In doc
                If link.GetAttribute("type") = "image" Then
                    If link.GetAttribute("src") = "https://uctran.nhso.go.th/uctrans/resources/images/Login.png" Then
                        link.InvokeMember("click")
                    End If
                End If
            Next
        End If
        Timer1.Enabled = False

        ' Waits until the browser reports Complete again before the search field is touched.
        While WebBrowser1.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        End While

        ' Any exception while filling the search is swallowed, and the page is left as it is.
        Try
            ' With an empty vCID the search is skipped and the page stays as it is after login.
            If vCID <> "" Then
                WebBrowser1.Document.GetElementById("searchByCitizenId:citizenId").SetAttribute("value", vCID)

                Dim doc2 As HtmlElementCollection = WebBrowser1.Document.All
                For Each link As HtmlElement In doc2
                    If link.GetAttribute("type") = "image" Then
                        If link.GetAttribute("src") = "https://uctran.nhso.go.th/uctrans/resources/images/Button-Search_th.png" Then
                            link.InvokeMember("click")
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Function IsHttpsPage() As Boolean
        ' Returns False while nothing has loaded (Url is Nothing) or for non-https addresses,
        ' which keeps the fill-in code off other pages.
        Return WebBrowser1.Url IsNot Nothing AndAlso WebBrowser1.Url.Scheme = Uri.UriSchemeHttps
    End Function

    Private Sub cmdCardSave_Click(sender As Object, e As EventArgs) Handles cmdCardSave.Click
        ' This is the same sign-in as the timer tick, but there is no wait or search afterward.
        If (nhsoUsername <> "" Or nhsoPassword <> "") AndAlso IsHttpsPage() Then
            WebBrowser1.Document.GetElementById("login:username").SetAttribute("value", nhsoUsername)
            WebBrowser1.Document.GetElementById("login:password").SetAttribute("value", nhsoPassword)
            Dim doc As HtmlElementCollection = WebBrowser1.Document.All
            For Each link As HtmlElement In doc
                If link.GetAttribute("type") = "image" Then
                    If link.GetAttribute("src") = "https://uctran.nhso.go.th/uctrans/resources/images/Login.png" Then
                        link.InvokeMember("click")
                    End If
                End If
            Next
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' This repeats the timer's citizen ID search without its wait or Try block.
        If vCID <> "" Then
            WebBrowser1.Document.GetElementById("searchByCitizenId:citizenId").SetAttribute("value", vCID)
            Dim doc2 As HtmlElementCollection = WebBrowser1.Document.All
            For Each link As HtmlElement In doc2
                If link.GetAttribute("type") = "image" Then
                    If link.GetAttribute("src") = "https://uctran.nhso.go.th/uctrans/resources/images/Button-Search_th.png" Then
                        link.InvokeMember("click")
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub txtDDEATH_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDDEATH.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Removing the mask's slashes and underscores leaves nothing when the box is
                ' blank, so a blank date skips every check.
                If txtDDEATH.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtDDEATH.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDDEATH.Clear()
                        txtDDEATH.BackColor = Color.LightPink
                        Exit Sub
                    Else
                        ' The parsed date is moved back 543 years and formatted yyyyMMdd for
                        ' CheckDateToday. With a day-first culture, 15/03/2567 becomes 20240315.
                        Dim ddth As Date = CDate(txtDDEATH.Text)
                        Dim my As Date = ddth.AddYears(-543)
                        If CheckDateToday(my.ToString("yyyyMMdd")) = False Then
                            MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtDDEATH.Clear()
                            txtDDEATH.BackColor = Color.LightPink
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Repeats the Enter-key checks when focus leaves, so a date typed without Enter is still
    ''' validated.
    ''' </summary>
    Private Sub txtDDEATH_Leave(sender As Object, e As EventArgs) Handles txtDDEATH.Leave
        If txtDDEATH.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtDDEATH.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDDEATH.Clear()
                txtDDEATH.BackColor = Color.LightPink
                Exit Sub
            Else
                Dim my As Date = CDate(txtDDEATH.Text)
                Dim ddth As Date = my.AddYears(-543)
                If CheckDateToday(ddth.ToString("yyyyMMdd")) = False Then
                    MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDDEATH.Clear()
                    txtDDEATH.BackColor = Color.LightPink

                    Exit Sub
                End If
            End If
        End If
    End Sub
    Private Sub cmdDDEATH_Click(sender As Object, e As EventArgs) Handles cmdDDEATH.Click
        Me.DateTimePicker7.Visible = True
    End Sub
    Private Sub DateTimePicker7_KeyDown(sender As Object, e As KeyEventArgs) Handles DateTimePicker7.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
                DateTimePicker7.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DateTimePicker7_LostFocus(sender As Object, e As EventArgs) Handles DateTimePicker7.LostFocus
        ' Losing focus also commits the picker value, so leaving the picker overwrites whatever
        ' was typed.
        txtDDEATH.Text = DateTimePicker7.Value.ToString("dd/MM/yyyy")
        DateTimePicker7.Visible = False
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closing needs a non-blank date, and the text is handed back as typed without another
        ' check.
        If txtDDEATH.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("ใส่วันที่เสียชีวิตก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            dDDEATH = txtDDEATH.Text
            Me.Close()
        End If
    End Sub
End Class
