''' <summary>
''' On load, the form reads the outside value vFacebook once and uses it to choose a window title
''' and a fixed web address for the embedded WebBrowser1. The value must be set before the form
''' opens. Four codes are recognised: "1", "0", "3" and "L". Each branch sets Me.Text and then
''' navigates inside its own Try block, which shows the exception message in a message box. Any
''' other value leaves the default title and navigates nowhere.
''' </summary>
Public Class frmFacebook

    Private Sub frmFacebook_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The comparison is an exact string match, so "l" or " 1" falls through to no branch.
        If vFacebook = "1" Then
            Me.Text = "Facebook - MyPCU Group"
            Try
                ' The builder only ever holds one literal, so ToString returns that address
                ' unchanged.
                Dim buildSQL As New System.Text.StringBuilder
                buildSQL.Append("https://www.facebook.com/groups/000000000000000/")
                WebBrowser1.Navigate(buildSQL.ToString)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            End Try
        ElseIf vFacebook = "0" Then
            Me.Text = "MyPCU Online Manual"
            Try
                Dim buildSQL As New System.Text.StringBuilder
                buildSQL.Append("http://clinic-software.example/manual/top.html")
                WebBrowser1.Navigate(buildSQL.ToString)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            End Try
        ElseIf vFacebook = "3" Then
            Me.Text = "MyData"
            Try
                Dim buildSQL As New System.Text.StringBuilder
                buildSQL.Append("http://web.clinic-software.example")
                WebBrowser1.Navigate(buildSQL.ToString)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            End Try
        ElseIf vFacebook = "L" Then
            ' The letter code "L" sits beside the numeric codes, so vFacebook must stay a string.
            Me.Text = "MyPCU Online Learning"
            Try
                Dim buildSQL As New System.Text.StringBuilder
                buildSQL.Append("http://clinic-software.example/app/learning.php")
                WebBrowser1.Navigate(buildSQL.ToString)
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            End Try
        End If
        End Sub

End Class
