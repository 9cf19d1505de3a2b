Public NotInheritable Class SplashScreen1

    ''' <summary>
    ''' Version.Text starts as the designer format string, so version 2.3 shows as "Version 2.03".
    ''' </summary>
    Private Sub SplashScreen1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set up the dialog text at runtime according to the application's assembly information.  

        '...if a title is defined, set that
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            '...otherwise, remove the extension from the assembly name
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        '...format the version information using the text in the Version control as a format string.
        '   This allows the dialog to easily be customized in the designer,
        '   and past dialogs to be easily modified for localization purposes.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        ' Copyright info
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
