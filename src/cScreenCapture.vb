''' <summary>
''' Pictures of the screen
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class cScreenCapture
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Saves a picture of the whole primary screen to a file in the given format
    ''' </summary>
    Public Shared Sub CaptureScreenToFile(ByVal fileName As String, ByVal format As System.Drawing.Imaging.ImageFormat)
        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Using bmp As New Bitmap(bounds.Width, bounds.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
            End Using
            ' Through a file stream, so that the path is read as the other file calls read it.
            Using file As System.IO.FileStream = System.IO.File.Create(fileName)
                bmp.Save(file, format)
            End Using
        End Using
    End Sub
End Class
