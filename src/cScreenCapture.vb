Imports System.Drawing.Imaging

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
    Public Shared Sub CaptureScreenToFile(ByVal fileName As String, ByVal format As ImageFormat)
        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Using bmp As New Bitmap(bounds.Width, bounds.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
            End Using
            bmp.Save(fileName, format)
        End Using
    End Sub
End Class
