' Stand-in for WPF imaging (System.Windows.Media and System.Windows.Media.Imaging from
' PresentationCore), which does not exist under Mono. Bitmaps keep their pixels as 32-bit
' BGRA or BGR rows; the encoders hand them to System.Drawing, which writes the real BMP or
' PNG stream. Int32Rect comes from Mono's WindowsBase.
Imports System.IO
Imports GdiFormat = System.Drawing.Imaging.PixelFormat

Namespace System.Windows.Media

    Public Class PixelFormat
        Friend ReadOnly HasAlpha As Boolean

        Friend Sub New(hasAlpha As Boolean)
            Me.HasAlpha = hasAlpha
        End Sub

        Public ReadOnly Property BitsPerPixel As Integer
            Get
                Return 32
            End Get
        End Property
    End Class

    Public NotInheritable Class PixelFormats
        Public Shared ReadOnly Property Bgr32 As New PixelFormat(False)
        Public Shared ReadOnly Property Bgra32 As New PixelFormat(True)
    End Class

End Namespace

Namespace System.Windows.Media.Imaging

    Public Class BitmapPalette
    End Class

    Public Enum BitmapCacheOption
        OnLoad
    End Enum

    Public Class BitmapSource
        Friend Pixels As Byte()
        Friend Format As PixelFormat = PixelFormats.Bgra32

        Public Property PixelWidth As Integer
        Public Property PixelHeight As Integer

        Friend Sub CopyFrom(source As BitmapSource)
            PixelWidth = source.PixelWidth
            PixelHeight = source.PixelHeight
            Format = source.Format
            Pixels = CType(source.Pixels.Clone(), Byte())
        End Sub

        Friend Function ToBitmap() As Bitmap
            Dim bmp As New Bitmap(PixelWidth, PixelHeight, If(Format.HasAlpha, GdiFormat.Format32bppArgb, GdiFormat.Format32bppRgb))
            Dim data = bmp.LockBits(New Rectangle(0, 0, PixelWidth, PixelHeight), Global.System.Drawing.Imaging.ImageLockMode.WriteOnly, bmp.PixelFormat)
            For row As Integer = 0 To PixelHeight - 1
                Runtime.InteropServices.Marshal.Copy(Pixels, row * PixelWidth * 4, data.Scan0 + row * data.Stride, PixelWidth * 4)
            Next
            bmp.UnlockBits(data)
            Return bmp
        End Function

        Friend Sub LoadFrom(picture As Bitmap)
            PixelWidth = picture.Width
            PixelHeight = picture.Height
            Format = PixelFormats.Bgra32
            Pixels = New Byte(PixelWidth * PixelHeight * 4 - 1) {}
            Using bmp As New Bitmap(picture)
                Dim data = bmp.LockBits(New Rectangle(0, 0, PixelWidth, PixelHeight), Global.System.Drawing.Imaging.ImageLockMode.ReadOnly, GdiFormat.Format32bppArgb)
                For row As Integer = 0 To PixelHeight - 1
                    Runtime.InteropServices.Marshal.Copy(data.Scan0 + row * data.Stride, Pixels, row * PixelWidth * 4, PixelWidth * 4)
                Next
                bmp.UnlockBits(data)
            End Using
        End Sub
    End Class

    Public Class WriteableBitmap
        Inherits BitmapSource

        ''' <summary>
        ''' dpiX, dpiY and palette are dropped, while WPF's WriteableBitmap keeps the resolution it
        ''' is given.
        ''' </summary>
        Public Sub New(pixelWidth As Integer, pixelHeight As Integer, dpiX As Double, dpiY As Double, pixelFormat As PixelFormat, palette As BitmapPalette)
            Me.PixelWidth = pixelWidth
            Me.PixelHeight = pixelHeight
            Format = pixelFormat
            Pixels = New Byte(pixelWidth * pixelHeight * 4 - 1) {}
        End Sub

        ''' <summary>Copies the rows of sourceRect from pixels, stride bytes apart, starting at offset.</summary>
        Public Sub WritePixels(sourceRect As Int32Rect, pixels As Array, stride As Integer, offset As Integer)
            For row As Integer = 0 To sourceRect.Height - 1
                ' Assumes 4 bytes a pixel and checks no bounds. WPF throws when sourceRect lies
                ' outside the bitmap, but here a rect that is too wide spills into the next rows,
                ' and only an overrun of either array throws.
                Buffer.BlockCopy(pixels, offset + row * stride, Me.Pixels, ((sourceRect.Y + row) * PixelWidth + sourceRect.X) * 4, sourceRect.Width * 4)
            Next
        End Sub
    End Class

    Public Class BitmapFrame
        Inherits BitmapSource

        Public Shared Function Create(source As BitmapSource) As BitmapFrame
            Dim frame As New BitmapFrame
            frame.CopyFrom(source)
            Return frame
        End Function
    End Class

    Public MustInherit Class BitmapEncoder
        Private ReadOnly FileFormat As Global.System.Drawing.Imaging.ImageFormat

        Public ReadOnly Property Frames As New List(Of BitmapFrame)

        Friend Sub New(fileFormat As Global.System.Drawing.Imaging.ImageFormat)
            Me.FileFormat = fileFormat
        End Sub

        Public Sub Save(stream As Stream)
            Using bmp As Bitmap = Frames(0).ToBitmap()
                bmp.Save(stream, FileFormat)
            End Using
        End Sub
    End Class

    Public Class BmpBitmapEncoder
        Inherits BitmapEncoder

        Public Sub New()
            MyBase.New(Global.System.Drawing.Imaging.ImageFormat.Bmp)
        End Sub
    End Class

    Public Class PngBitmapEncoder
        Inherits BitmapEncoder

        Public Sub New()
            MyBase.New(Global.System.Drawing.Imaging.ImageFormat.Png)
        End Sub
    End Class

    Public Class BitmapImage
        Inherits BitmapSource

        Public Property CacheOption As BitmapCacheOption
        Public Property StreamSource As Stream

        Public Sub BeginInit()
        End Sub

        ''' <summary>Decodes the whole stream, so the image stays usable once the stream is closed.</summary>
        Public Sub EndInit()
            StreamSource.Position = 0
            Using picture As New Bitmap(StreamSource)
                LoadFrom(picture)
            End Using
        End Sub

        ''' <summary>
        ''' Does nothing, so the bitmap can still be changed, unlike WPF, where a frozen object can
        ''' no longer be modified.
        ''' </summary>
        Public Sub Freeze()
        End Sub
    End Class

End Namespace
