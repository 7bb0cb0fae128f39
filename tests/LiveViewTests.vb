Imports Microsoft.Kinect
Imports BodyScanV2.Renrotor

''' <summary>Live scanning: the scanner stand-in's frames through the main window's frame handler.</summary>
Public Class LiveViewTests

    ''' <summary>Puts the test's scene into the sensor: a block of body pixels at near, the rest at far.</summary>
    Private Sub Scene(near As UShort, far As UShort, bodyColour As Color)
        ' Each pixel in columns 0–99 of rows 100–199 gets the near depth and body index 0. Every
        ' other pixel gets the far depth and 255, meaning no body. Colour data is 1920×1080 pixels
        ' at four bytes each, in the order blue, green, red, alpha.
        Dim sensor = KinectSensor.GetDefault()
        For i As Integer = 0 To 512 * 424 - 1
            Dim inBlock As Boolean = i Mod 512 < 100 AndAlso i \ 512 >= 100 AndAlso i \ 512 < 200
            sensor.DepthData(i) = If(inBlock, near, far)
            sensor.BodyIndexData(i) = If(inBlock, CByte(0), CByte(&HFF))
        Next
        For i As Integer = 0 To 1920 * 1080 - 1
            sensor.ColorData(i * 4) = bodyColour.B
            sensor.ColorData(i * 4 + 1) = bodyColour.G
            sensor.ColorData(i * 4 + 2) = bodyColour.R
            sensor.ColorData(i * 4 + 3) = 255
        Next
    End Sub

    ''' <summary>Starts the live view as the Start button does and waits for a drawn frame.</summary>
    Private Function RunUntilDrawn(Of T As Class)(m As frm_Monitor, picture As Func(Of T)) As T
        CallPrivate(m, "InitScanner")
        ' Waits for one new picture and then one more, so the result comes from a later frame.
        ' Pause runs in Finally, even when waiting fails.
        Dim before = picture()
        m.btnStart_Click(m, EventArgs.Empty)
        Try
            Assert.True(Pump(Function() picture() IsNot before))
            Dim drawn = picture()
            Assert.True(Pump(Function() picture() IsNot drawn))
            Return picture()
        Finally
            m.btnPause_Click(m, EventArgs.Empty)
        End Try
    End Function

    ''' <summary>
    ''' With DisplayMirror, the block at columns 0–99 appears at 412–511, since 511 − 99 = 412. Its
    ''' 1010 mm lies inside 800–1500 and shows grey 128, while the 3000 mm rest is black. The stored
    ''' depths are mirrored as well.
    ''' </summary>
    <Fact>
    Sub DepthLayerShowsInRangePixelsOnTheMirroredSide()
        WriteIni("[Settings]", "DisplayMirror=True")
        Scene(1010, 3000, Color.White)
        Dim m = Mon()
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 1500
        m.mode = 5
        ' Cancelling the settings dialog still leaves Mirror true.
        Answering(Sub() Click(m, "btnSettings_Click"), "Cancel")
        Assert.True(Mirror)
        Try
            Dim shown As Bitmap = RunUntilDrawn(m, Function() m.imgDisplay.Image)
            Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb(), shown.GetPixel(511, 150).ToArgb())
            Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb(), shown.GetPixel(412, 150).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), shown.GetPixel(411, 150).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), shown.GetPixel(0, 150).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), shown.GetPixel(511, 99).ToArgb())
            Assert.Equal(1010, m.depths(511 + 150 * 512))
        Finally
            ' Mirror is a shared value and is reset for the other tests.
            Mirror = False
        End Try
    End Sub

    <Fact>
    Sub ColourPictureShowsTheBodyBeforeTheBackground()
        ' A main window whose InitScanner never ran stays stopped on Start.
        Using withoutScanner As New frm_Monitor
            withoutScanner.btnStart_Click(withoutScanner, EventArgs.Empty)
            Assert.False(withoutScanner.isRunning)
        End Using
        Scene(1200, 2500, Color.FromArgb(200, 30, 10))
        Dim m = Mon()
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 1500
        m.mode = 0
        Dim shown As Bitmap = RunUntilDrawn(m, Function() m.imgDisplay.Image)
        ' In mode 0, body pixels show the colour camera's body colour and the other pixels show
        ' Background.jpg, compared within two levels.
        Assert.Same(m.LivePicture, shown)
        Assert.Equal(Color.FromArgb(200, 30, 10).ToArgb(), shown.GetPixel(50, 150).ToArgb())
        Dim background As Color = New Bitmap(Path.Combine(Folder, "Background.jpg")).GetPixel(300, 150)
        Dim pixel As Color = shown.GetPixel(300, 150)
        Assert.InRange(CInt(pixel.B), background.B - 2, background.B + 2)
        Assert.InRange(CInt(pixel.R), background.R - 2, background.R + 2)
    End Sub

    ''' <summary>
    ''' Without cut, style 0 shows 1000 as black and the out-of-range 1790 as grey 128. Cut blanks
    ''' 1790, and the rainbow runs from blue at the minimum 800 to red at the maximum 1600.
    ''' </summary>
    <Fact>
    Sub LayerStylesAndHighlight()
        Dim m = Mon()
        m.depths = Frame(3000)
        m.depths(10) = 1000
        m.depths(11) = 800
        m.depths(12) = 1600
        m.depths(13) = 950
        m.depths(20) = 1790
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 1600
        Dim layer = Function(cut As Boolean, style As Integer) As Bitmap
                        CallPrivate(m, "LayerDisplay", cut, style)
                        Return m.imgDisplay.Image
                    End Function
        Dim grey = layer(False, 0)
        Assert.Equal(Color.FromArgb(0, 0, 0).ToArgb(), grey.GetPixel(10, 0).ToArgb())
        Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb(), grey.GetPixel(20, 0).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), layer(True, 0).GetPixel(20, 0).ToArgb())
        Dim coded = layer(True, 1)
        Assert.Equal(Color.FromArgb(16, 135, 15).ToArgb(), coded.GetPixel(10, 0).ToArgb())
        Dim rainbow = layer(True, 2)
        Assert.Equal(Color.Blue.ToArgb(), rainbow.GetPixel(11, 0).ToArgb())
        Assert.Equal(Color.Red.ToArgb(), rainbow.GetPixel(12, 0).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), rainbow.GetPixel(20, 0).ToArgb())

        ' HighLight 200 changes the rainbow: 800 turns black, 950 olive (128, 128, 0) and 1000
        ' aqua, while 1600 stays red. The slider is reset afterwards because the main window is
        ' shared.
        CType(Field(m, "trkHighLight"), TrackBar).Value = 200
        Try
            Dim highlighted = layer(True, 2)
            Assert.Equal(Color.FromArgb(0, 0, 0).ToArgb(), highlighted.GetPixel(11, 0).ToArgb())
            Assert.Equal(Color.FromArgb(128, 128, 0).ToArgb(), highlighted.GetPixel(13, 0).ToArgb())
            Assert.Equal(Color.Aqua.ToArgb(), highlighted.GetPixel(10, 0).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), highlighted.GetPixel(12, 0).ToArgb())
        Finally
            CType(Field(m, "trkHighLight"), TrackBar).Value = 0
        End Try
    End Sub

    ''' <summary>
    ''' LoopCount=3 makes each Smooth_Array call average, in place, the values inside 500–2000 from
    ''' its last three frames. Pixel 5 becomes (1000 + 1010) / 2 = 1005 with its 3000 dropped. Pixel
    ''' 6 becomes (1000 + 1000) / 2 = 1000. Pixel 7 becomes 3010 / 3, giving 1003.
    ''' </summary>
    <Fact>
    Sub SmoothingAveragesTheValidFramesOfItsRing()
        LoopCount = 3
        Try
            Dim frames = {Frame(1000), Frame(1000), Frame(1010)}
            frames(1)(5) = 3000
            frames(2)(6) = 3000
            For Each f In frames
                Smooth_Array(f, 500, 2000)
            Next
            Assert.Equal(1005, frames(2)(5))
            Assert.Equal(1000, frames(2)(6))
            Assert.Equal(1003, frames(2)(7))
            Assert.Equal(1000, frames(1)(5))
        Finally
            LoopCount = 0
        End Try
    End Sub

    ''' <summary>
    ''' Mirror_Array swaps column c with 511 − c in each row, and Flip_Array swaps row r with 423 −
    ''' r, so applying either twice gives the frame back.
    ''' </summary>
    <Fact>
    Sub MirrorAndFlipTurnTheFrameAndTwiceGiveItBack()
        Dim original(512 * 424) As Short
        For i As Integer = 0 To 512 * 424 - 1
            original(i) = CShort(i Mod 30000)
        Next
        Dim f = CType(original.Clone(), Short())
        Mirror_Array(f)
        Assert.Equal(original(511), f(0))
        Assert.Equal(original(0 + 5 * 512), f(511 + 5 * 512))
        Mirror_Array(f)
        Assert.Equal(original, f)
        Flip_Array(f)
        Assert.Equal(original(7 + 423 * 512), f(7))
        Assert.Equal(original(7), f(7 + 423 * 512))
        Flip_Array(f)
        Assert.Equal(original, f)
    End Sub

    ''' <summary>
    ''' ImageType2 sets mode 5, and ImageType1 sets mode 0 and stores Display=0; the read default of
    ''' 9 tells that write apart. With HD4zu3 the HD live picture is 1304×1080. The sensor light is
    ''' dark green while the sensor is open and red after Close.
    ''' </summary>
    <Fact>
    Sub BasicButtonsHdPictureAndSensorLight()
        WriteIni("[Settings]", "HD4zu3=True")
        Dim m = Mon()
        m.btnImageType2_Click(m, EventArgs.Empty)
        Assert.Equal(5, m.mode)
        m.btnImageType1_Click(m, EventArgs.Empty)
        Assert.Equal(0, m.mode)
        Assert.Equal(0, BodyScanV2.INI.INI_Read_Integer("Display", "Display", 9))

        m.ImageHD.Checked = True
        Try
            Dim shown As Bitmap = RunUntilDrawn(m, Function() m.LivePicture)
            Assert.Equal(New Size(1304, 1080), shown.Size)
        Finally
            m.ImageHD.Checked = False
        End Try
        Click(m, "TimerSensorAvailible_Tick")
        Assert.Equal(Color.DarkGreen, m.picSensorStatus.BackColor)
        m.nui.Close()
        Click(m, "TimerSensorAvailible_Tick")
        Assert.Equal(Color.Red, m.picSensorStatus.BackColor)
    End Sub

End Class
