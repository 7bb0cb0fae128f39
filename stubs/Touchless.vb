' Stand-in for the Touchless SDK's TouchlessLib, which grabs webcam pictures through Windows'
' camera drivers. It lists two webcams; each gives a new plain picture of its capture size,
' a solid colour with the camera's name on it.
Namespace TouchlessLib

    Public Class Camera
        Private ReadOnly Name As String
        Private ReadOnly Colour As Color

        Public Property CaptureWidth As Integer = 640
        Public Property CaptureHeight As Integer = 480

        Public Sub New(name As String, colour As Color)
            Me.Name = name
            Me.Colour = colour
        End Sub

        Public Function GetCurrentImage() As Bitmap
            Dim picture As New Bitmap(CaptureWidth, CaptureHeight)
            Using g As Graphics = Graphics.FromImage(picture)
                g.Clear(Colour)
                g.DrawString(Name, SystemFonts.DefaultFont, Brushes.White, 10, 10)
            End Using
            Return picture
        End Function

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class TouchlessMgr
        Public ReadOnly Property Cameras As New List(Of Camera) From {
            New Camera("Webcam 1", Color.SteelBlue), New Camera("Webcam 2", Color.DarkOliveGreen)}

        Public Property CurrentCamera As Camera
    End Class

End Namespace
