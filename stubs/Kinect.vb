' Stand-in for the Kinect v2 depth camera and its SDK (Microsoft.Kinect), neither of which can be
' had here. It behaves as a plain sensor: while open, each reader raises MultiSourceFrameArrived
' about 30 times a second on the thread that opened it, and each frame copies the sensor's
' current depth (millimetres), colour (BGRA) and body index (&HFF where no body is) buffers.
' The buffers are public, so a test or a try can put its own scene in; they start with a
' person-sized shape about 1.2 m away before a wall 2.5 m away.
Namespace Microsoft.Kinect

    <Flags>
    Public Enum FrameSourceTypes
        Color = 1
        Depth = 2
        BodyIndex = 4
        Body = 8
    End Enum

    Public Enum ColorImageFormat
        Bgra
    End Enum

    Public Class FrameDescription
        Public ReadOnly Property Width As Integer
        Public ReadOnly Property Height As Integer

        Friend Sub New(width As Integer, height As Integer)
            Me.Width = width
            Me.Height = height
        End Sub
    End Class

    Public Class FrameSource
        Public ReadOnly Property FrameDescription As FrameDescription

        Friend Sub New(width As Integer, height As Integer)
            FrameDescription = New FrameDescription(width, height)
        End Sub
    End Class

    Public Structure ColorSpacePoint
        Public X As Single
        Public Y As Single
    End Structure

    Public Class CoordinateMapper
        ''' <summary>Maps each depth pixel to colour space by plain scaling of the two frames.</summary>
        Public Sub MapDepthFrameToColorSpace(depthFrameData As UShort(), colorSpacePoints As ColorSpacePoint())
            ' Ignores depthFrameData and only stretches the 512 by 424 grid over 1920 by 1080:
            ' depth pixel 1000, at column 488 and row 1, maps to X 1830 and Y about 2.55. The
            ' SDK's mapper uses each pixel's depth and the cameras' calibration, so its colour
            ' points shift with distance.
            For i As Integer = 0 To colorSpacePoints.Length - 1
                colorSpacePoints(i).X = CSng((i Mod KinectSensor.DepthWidth) * KinectSensor.ColorWidth / KinectSensor.DepthWidth)
                colorSpacePoints(i).Y = CSng((i \ KinectSensor.DepthWidth) * KinectSensor.ColorHeight / KinectSensor.DepthHeight)
            Next
        End Sub
    End Class

    Public Class Body
    End Class

    Public Class KinectSensor
        Friend Const DepthWidth As Integer = 512
        Friend Const DepthHeight As Integer = 424
        Friend Const ColorWidth As Integer = 1920
        Friend Const ColorHeight As Integer = 1080

        Public DepthData(DepthWidth * DepthHeight - 1) As UShort
        Public ColorData(ColorWidth * ColorHeight * 4 - 1) As Byte
        Public BodyIndexData(DepthWidth * DepthHeight - 1) As Byte

        Private Shared DefaultSensor As KinectSensor

        Public ReadOnly Property IsAvailable As Boolean
        Public ReadOnly Property CoordinateMapper As New CoordinateMapper
        Public ReadOnly Property ColorFrameSource As New FrameSource(ColorWidth, ColorHeight)
        Public ReadOnly Property DepthFrameSource As New FrameSource(DepthWidth, DepthHeight)
        Public ReadOnly Property BodyIndexFrameSource As New FrameSource(DepthWidth, DepthHeight)

        Private Sub New()
            For i As Integer = 0 To DepthData.Length - 1
                Dim x As Integer = i Mod DepthWidth - DepthWidth \ 2
                Dim y As Integer = i \ DepthWidth
                Dim person As Boolean = (y >= 110 AndAlso y < 400 AndAlso Math.Abs(x) < 60) OrElse x * x + (y - 80) ^ 2 < 30 * 30
                DepthData(i) = If(person, 1200US, 2500US)
                BodyIndexData(i) = If(person, CByte(0), CByte(&HFF))
            Next
            For i As Integer = 0 To ColorWidth * ColorHeight - 1
                Dim depthIndex As Integer = ((i \ ColorWidth) * DepthHeight \ ColorHeight) * DepthWidth + (i Mod ColorWidth) * DepthWidth \ ColorWidth
                Dim pixel As Byte() = If(BodyIndexData(depthIndex) = 0, {140, 170, 220, 255}, New Byte() {128, 128, 128, 255})
                Array.Copy(pixel, 0, ColorData, i * 4, 4)
            Next
        End Sub

        Public Shared Function GetDefault() As KinectSensor
            If DefaultSensor Is Nothing Then DefaultSensor = New KinectSensor
            Return DefaultSensor
        End Function

        Public Sub Open()
            _IsAvailable = True
        End Sub

        Public Sub Close()
            _IsAvailable = False
        End Sub

        Public Function OpenMultiSourceFrameReader(enabledFrameSourceTypes As FrameSourceTypes) As MultiSourceFrameReader
            ' enabledFrameSourceTypes is ignored, so every frame carries copies of depth, colour
            ' and body index, whereas the SDK reader delivers only the sources it was opened with.
            Return New MultiSourceFrameReader(Me)
        End Function
    End Class

    Public Class MultiSourceFrameReader
        Private ReadOnly Sensor As KinectSensor
        Private WithEvents Clock As New Timer With {.Interval = 33, .Enabled = True}

        Public Event MultiSourceFrameArrived As EventHandler(Of MultiSourceFrameArrivedEventArgs)

        Friend Sub New(sensor As KinectSensor)
            Me.Sensor = sensor
        End Sub

        Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
            If Sensor.IsAvailable AndAlso MultiSourceFrameArrivedEvent IsNot Nothing Then
                RaiseEvent MultiSourceFrameArrived(Me, New MultiSourceFrameArrivedEventArgs(New MultiSourceFrameReference(Sensor)))
            End If
        End Sub
    End Class

    Public Class MultiSourceFrameArrivedEventArgs
        Inherits EventArgs

        Public ReadOnly Property FrameReference As MultiSourceFrameReference

        Friend Sub New(frameReference As MultiSourceFrameReference)
            Me.FrameReference = frameReference
        End Sub
    End Class

    Public Class MultiSourceFrameReference
        Private ReadOnly Sensor As KinectSensor

        Friend Sub New(sensor As KinectSensor)
            Me.Sensor = sensor
        End Sub

        ''' <summary>Takes a copy of the sensor's current buffers; Nothing once the sensor is closed.</summary>
        Public Function AcquireFrame() As MultiSourceFrame
            If Not Sensor.IsAvailable Then Return Nothing
            Return New MultiSourceFrame(Sensor)
        End Function
    End Class

    Public Class MultiSourceFrame
        Public ReadOnly Property DepthFrameReference As DepthFrameReference
        Public ReadOnly Property ColorFrameReference As ColorFrameReference
        Public ReadOnly Property BodyIndexFrameReference As BodyIndexFrameReference
        Public ReadOnly Property BodyFrameReference As New BodyFrameReference

        Friend Sub New(sensor As KinectSensor)
            DepthFrameReference = New DepthFrameReference(CType(sensor.DepthData.Clone(), UShort()))
            ColorFrameReference = New ColorFrameReference(CType(sensor.ColorData.Clone(), Byte()))
            BodyIndexFrameReference = New BodyIndexFrameReference(CType(sensor.BodyIndexData.Clone(), Byte()))
        End Sub
    End Class

    Public Class DepthFrameReference
        Private ReadOnly Data As UShort()

        Friend Sub New(data As UShort())
            Me.Data = data
        End Sub

        Public Function AcquireFrame() As DepthFrame
            Return New DepthFrame(Data)
        End Function
    End Class

    Public Class ColorFrameReference
        Private ReadOnly Data As Byte()

        Friend Sub New(data As Byte())
            Me.Data = data
        End Sub

        Public Function AcquireFrame() As ColorFrame
            Return New ColorFrame(Data)
        End Function
    End Class

    Public Class BodyIndexFrameReference
        Private ReadOnly Data As Byte()

        Friend Sub New(data As Byte())
            Me.Data = data
        End Sub

        Public Function AcquireFrame() As BodyIndexFrame
            Return New BodyIndexFrame(Data)
        End Function
    End Class

    Public Class BodyFrameReference
        Public Function AcquireFrame() As BodyFrame
            Return New BodyFrame
        End Function
    End Class

    Public Class DepthFrame
        Implements IDisposable
        Private ReadOnly Data As UShort()

        Public ReadOnly Property FrameDescription As New FrameDescription(KinectSensor.DepthWidth, KinectSensor.DepthHeight)

        Friend Sub New(data As UShort())
            Me.Data = data
        End Sub

        Public Sub CopyFrameDataToArray(frameData As UShort())
            Array.Copy(Data, frameData, Data.Length)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ColorFrame
        Implements IDisposable
        Private ReadOnly Data As Byte()

        Public ReadOnly Property FrameDescription As New FrameDescription(KinectSensor.ColorWidth, KinectSensor.ColorHeight)
        ''' <summary>
        ''' A real Kinect v2 reports Yuy2 as its raw colour format; here the raw bytes are already
        ''' BGRA.
        ''' </summary>
        Public ReadOnly Property RawColorImageFormat As ColorImageFormat = ColorImageFormat.Bgra

        Friend Sub New(data As Byte())
            Me.Data = data
        End Sub

        Public Sub CopyRawFrameDataToArray(frameData As Byte())
            Array.Copy(Data, frameData, Data.Length)
        End Sub

        Public Sub CopyConvertedFrameDataToArray(frameData As Byte(), colorFormat As ColorImageFormat)
            ' colorFormat is ignored and the BGRA bytes are copied unchanged, while the SDK
            ' converts them to the format asked for.
            CopyRawFrameDataToArray(frameData)
        End Sub

        Public Sub CopyRawFrameDataToIntPtr(frameData As IntPtr, size As Integer)
            Global.System.Runtime.InteropServices.Marshal.Copy(Data, 0, frameData, Math.Min(size, Data.Length))
        End Sub

        Public Sub CopyConvertedFrameDataToIntPtr(frameData As IntPtr, size As Integer, colorFormat As ColorImageFormat)
            ' As above, colorFormat is ignored and no conversion takes place.
            CopyRawFrameDataToIntPtr(frameData, size)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class BodyIndexFrame
        Implements IDisposable
        Private ReadOnly Data As Byte()

        Public ReadOnly Property FrameDescription As New FrameDescription(KinectSensor.DepthWidth, KinectSensor.DepthHeight)

        Friend Sub New(data As Byte())
            Me.Data = data
        End Sub

        Public Sub CopyFrameDataToArray(frameData As Byte())
            Array.Copy(Data, frameData, Data.Length)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class BodyFrame
        Implements IDisposable

        Public ReadOnly Property BodyCount As Integer = 6

        ''' <summary>Fills the empty places of bodies; the bodies are tracked by the body index frame.</summary>
        Public Sub GetAndRefreshBodyData(bodies As IList(Of Body))
            ' Only puts blank Body objects in empty slots; unlike the SDK, it gives them no joints
            ' or tracking state.
            For i As Integer = 0 To bodies.Count - 1
                If bodies(i) Is Nothing Then bodies(i) = New Body
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
