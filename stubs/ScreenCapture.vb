' Replacement for the ScreenShot library: captures part of the screen with Graphics.CopyFromScreen.
Namespace ScreenShot

    Public Class ScreenCapture
        ''' <summary>Copies the given screen rectangle into a bitmap of width by height pixels.</summary>
        Public Function CaptureDeskTopRectangle(ByVal rect As Rectangle, ByVal width As Integer, ByVal height As Integer) As Bitmap
            Using screen As New Bitmap(rect.Width, rect.Height)
                Using g As Graphics = Graphics.FromImage(screen)
                    g.CopyFromScreen(rect.Location, Point.Empty, rect.Size)
                End Using
                Dim result As New Bitmap(width, height)
                Using g As Graphics = Graphics.FromImage(result)
                    g.DrawImage(screen, 0, 0, width, height)
                End Using
                Return result
            End Using
        End Function
    End Class

End Namespace
