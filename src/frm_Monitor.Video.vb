Imports BodyScanV2.Renrotor
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Windows.Media.Imaging
Imports Microsoft.Kinect
Imports System.Drawing.Imaging
Imports System.IO.Ports
Imports System.Threading

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

#Region "Recording Module"
    '/// <summary>
    '/// start video recording from the scanner
    '/// </summary>
    '/// <param name="sender">button sender.</param>
    '/// <param name="e">is not used.</param>
    Private Sub btnVideoStart_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoStart.Click

        Dim bmp As Bitmap
        Dim bmp_Data As BitmapData
        Dim RawImageSize As Integer

        'init scanner

        'is not allowed while other program is hooking devices
        If InitScanner() = False Then Exit Sub

        Timer.Enabled = False

        VideoMaxFrames = INI.bas_INI_Function.INI_Read_Integer("Video", "RecordTime", 10)
        VideoFrameRate = INI.bas_INI_Function.INI_Read_Integer("Video", "FPS", 1)

        'recalculate
        Select Case VideoFrameRate
            Case 1 'each frame
                ' Each FPS setting turns RecordTime seconds into a frame count from the sensor's
                ' 30 fps, e.g. RecordTime 10 gives 300 frames for FPS 1, 150 for FPS 2 and 10 *
                ' 7.5 + 1 = 76 for FPS 3; any other FPS value leaves the count equal to the
                ' seconds.
                VideoMaxFrames = VideoMaxFrames * 30
            Case 2 'every second frame
                VideoMaxFrames = VideoMaxFrames * 15
            Case 3 'every fourth frame is 7.5 Fps
                VideoMaxFrames = VideoMaxFrames * 7.5 + 1
        End Select

        'create Video depths
        Dim NewDepths(VideoMaxFrames) As Int16
        VideoDepths(DepthWidth * DepthHeight) = NewDepths

        ' init Bitmaparray

        ReDim VideoPicture(VideoMaxFrames)

        'read video depths
        Dim Depths(DepthWidth * DepthHeight) As Int16

        'clean background depths
        For x As Integer = 1 To VideoMaxFrames

            For i As Integer = 1 To DepthWidth
                For j As Integer = 1 To DepthHeight
                    Depths(i * j) = 0
                Next
            Next

            VideoDepths(x) = Depths
        Next

        pbStatus.Value = 0
        VideoTopicalFrame = 0
        pbStatus.Maximum = VideoMaxFrames

        imgDisplay.Image = Nothing
        imgDisplay.BackColor = Color.Red

        lbl_Recording.Visible = True

        btnVideoStop.Enabled = True
        btnVideoStart.Enabled = False
        pbStatus.Visible = True

        'Start Taking
        'Determine Formats via kinect version

        ReDim rawDepthPixelData(depthFrameDescription.Width * depthFrameDescription.Height - 1)
        ReDim colorPoints(displayWidth * displayHeight - 1)

        ReDim colorFrameData(PictureWidth * PictureHight * bytesPerPixel - 1)
        ReDim displayPixels(displayWidth * displayHeight * bytesPerPixel - 1)
        ReDim BackgroundDisplayPixels(displayWidth * displayHeight * bytesPerPixel - 1)
        ReDim bodyIndexFrameData(displayWidth * displayHeight - 1)

        ' WritePixels uses a stride of width * bytesPerPixel, so bytesPerPixel must be 4 to match
        ' Bgra32.
        bodyBitmap = New WriteableBitmap(displayWidth, displayHeight, 96, 96, Windows.Media.PixelFormats.Bgra32, Nothing)

        'Load Background Picture
        bmp = New Bitmap("Background.jpg")

        ' Create rectangle + bitmap lock.
        Dim loc As New Rectangle(0, 0, bmp.Width, bmp.Height)
        ' Format32bppArgb is stored in memory as B, G, R, A, the same byte order as the Bgra32
        ' display buffer.
        bmp_Data = bmp.LockBits(loc, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)

        ' Get the address of the first line.
        Dim ptr As IntPtr = bmp_Data.Scan0

        ' Compute the size of the bitmap data.
        RawImageSize = Math.Abs(bmp_Data.Stride) * bmp.Height

        ' Copy the bitmap data into the background pixels.
        Marshal.Copy(ptr, BackgroundDisplayPixels, 0, RawImageSize)

        bmp.UnlockBits(bmp_Data)
        bmp.Dispose()


        'start Kinect
        AddHandler FrameReader.MultiSourceFrameArrived, AddressOf VideoAllFramesReady
        ' The handler is attached before the sensor opens, so the first frames arrive at the
        ' handler.
        nui.Open()

    End Sub

    Private Sub VideoAllFramesReady(sender As Object, e As MultiSourceFrameArrivedEventArgs)

        ' Static flag that drops events arriving while one is still being handled; every exit path
        ' must reset it, or all later frames are ignored.
        Static InEvent As Boolean

        If InEvent Then Exit Sub
        InEvent = True

        'Reduce Frames via Video Framerate
        Static Reducer As Integer

        Dim AllFramesReady As Boolean = False
        Dim ColorFrameReady As Boolean = False
        Dim DepthFrameReady As Boolean = False
        Dim BodyIndexFrameReady As Boolean = False
        Dim BodyFrameReady As Boolean = False

        ' AcquireFrame returns Nothing when the frame is no longer available.
        Dim multiSourceFrame As MultiSourceFrame = e.FrameReference.AcquireFrame()

        'Reader not Open?
        If multiSourceFrame Is Nothing Then
            InEvent = False
            Exit Sub
        End If

        'Ignored Frames for Framerate reducement
        Reducer += 1
        ' Reducer counts every arrived event and only every VideoFrameRate-th one is kept, every
        ' fourth for FPS 3; it is Static, so the count carries over between recordings, and FPS 0
        ' would make Mod throw.
        If Reducer Mod If(VideoFrameRate = 3, 4, VideoFrameRate) = 0 Then

            'Next Frame
            VideoTopicalFrame += 1
            ' Past the last slot, step back so VideoTopicalFrame stays the index of the last
            ' stored frame, because the stop handler uses it as the frame count.
            If VideoTopicalFrame > VideoMaxFrames Then
                VideoTopicalFrame -= 1
                btnVideoStop_Click(sender, e)
                InEvent = False
                Exit Sub
            End If

            'Display Progress is smooth
            If VideoTopicalFrame <= pbStatus.Maximum Then
                ' Keeps the progress bar value within its maximum.
                pbStatus.Value = VideoTopicalFrame
            End If

            ' 1. DEPTH

            '   SET
            Dim DepthsRef As DepthFrameReference = multiSourceFrame.DepthFrameReference

            '   READ REFERENCE
            DepthFrameReady = RenrotorKinectV2GetDepth(DepthsRef)

            '   FILL VIDEO DEPTH ARRAY

            'Store depths for Mapping with depths()
            'To Massive deep clone system
            Dim newDepths(DepthWidth * DepthHeight) As Int16

            ' - transfer data to background depths
            For dX As Integer = 1 To DepthWidth - 1
                For dY As Integer = 1 To DepthHeight - 1
                    ' Row-major index x + y * DepthWidth; row 0 and column 0 are never copied and
                    ' stay 0, and the average, max and min loops skip the same edge.
                    newDepths(dX + dY * DepthWidth) = depths(dX + dY * DepthWidth)
                Next
            Next

            VideoDepths(VideoTopicalFrame) = newDepths

            ' 2. COLOR
            Dim ColorFrameRef As ColorFrameReference = multiSourceFrame.ColorFrameReference

            ' Only the non-HD path reads body index and body frames and builds the
            ' background-replaced picture; in HD mode this method never assigns LivePicture.
            If ImageHD.Checked = True Then
                ColorFrameReady = RenrotorKinectV2GetHDPicture(ColorFrameRef)
            Else
                ColorFrameReady = RenrotorKinectV2GetRGBPicture(ColorFrameRef)
            End If

            If ImageHD.Checked = False Then
                '3. BodyIndexframe
                Dim BodyIndexFrame As BodyIndexFrameReference = multiSourceFrame.BodyIndexFrameReference
                BodyIndexFrameReady = RenrotorKinectV2GetBodyIndex(BodyIndexFrame)

                '4. BodyFrame
                Dim BodyFrame As BodyFrameReference = multiSourceFrame.BodyFrameReference
                BodyFrameReady = RenrotorKinectV2GetBody(BodyFrame)

            End If

            AllFramesReady = True

            If ImageHD.Checked = False Then

                ' -Find all allframes are ready
                If AllFramesReady = True AndAlso DepthFrameReady = True AndAlso ColorFrameReady = True AndAlso BodyIndexFrameReady = True AndAlso BodyFrameReady = True Then

                    'Actions are matching

                    ' Make a copy of the depth to colorPoints mapping.
                    Me.coordinateMapper.MapDepthFrameToColorSpace(rawDepthPixelData, colorPoints)

                    Try
                        ' Loop over each row and column of the color image
                        ' Zero out any pixels that don't correspond to a body index
                        System.Array.Clear(displayPixels, 0, displayPixels.Length)

                        'Filled with Background Picture
                        For iBackground As Integer = 0 To BackgroundDisplayPixels.Length - 1
                            ' The background is copied first and body pixels overwrite it
                            ' afterwards, which is what replaces the background.
                            displayPixels(iBackground) = BackgroundDisplayPixels(iBackground)
                        Next

                        For dispY As Integer = 0 To DepthHeight - 1

                            For dispX As Integer = 0 To DepthWidth - 1

                                Dim depthIndex As Integer = (dispY * DepthWidth) + dispX

                                ' Are we a body
                                Dim bodyIndex As Byte = bodyIndexFrameData(depthIndex)

                                ' A body index of &HFF means the pixel belongs to no tracked body,
                                ' so it keeps the background colour.
                                If bodyIndex <> &HFF Then

                                    Dim colorPoint = colorPoints(depthIndex)

                                    ' Adding 0.5 before Floor rounds to the nearest colour pixel,
                                    ' e.g. 100.6 gives 101 and 100.4 gives 100.
                                    Dim colorX As Integer = CInt(Math.Floor(colorPoint.X + 0.5))
                                    Dim colorY As Integer = CInt(Math.Floor(colorPoint.Y + 0.5))

                                    ' Points mapped outside the colour frame are skipped and keep
                                    ' the background.
                                    If (colorX >= 0) AndAlso (colorX < PictureWidth) AndAlso (colorY >= 0) AndAlso (colorY < PictureHight) Then
                                        '' Calculate index into color array

                                        Dim colorIndex As Integer = ((colorY * PictureWidth) + colorX) * bytesPerPixel

                                        ' The display is laid out on the depth grid, four bytes
                                        ' per depth pixel; blue, green and red are copied from the
                                        ' colour frame and alpha is forced opaque.
                                        Dim sourceIndex As Integer = depthIndex * bytesPerPixel

                                        displayPixels(sourceIndex) = colorFrameData(colorIndex)
                                        sourceIndex += 1
                                        colorIndex += 1

                                        displayPixels(sourceIndex) = colorFrameData(colorIndex)
                                        sourceIndex += 1
                                        colorIndex += 1

                                        displayPixels(sourceIndex) = colorFrameData(colorIndex)
                                        sourceIndex += 1
                                        displayPixels(sourceIndex) = &HFF

                                    End If
                                End If
                            Next
                        Next

                        ' Write out the bitmap to the screen

                        bodyBitmap.WritePixels(New Windows.Int32Rect(0, 0, bodyBitmap.PixelWidth, bodyBitmap.PixelHeight), displayPixels, bodyBitmap.PixelWidth * bytesPerPixel, 0)

                        'Image => Bitmap
                        LivePicture = ConvertWriteableBitmapToBitmap(bodyBitmap)

                    Catch ex As Exception
                    End Try

                End If
            End If

            'Aignement to the kinect
            picLivePicture.Image = LivePicture
            picLivePicture.Invalidate()

        End If

        '   Fill Video Raw Frames
        VideoPicture(VideoTopicalFrame) = LivePicture

        InEvent = False

    End Sub

    '/// <summary>
    '/// stops Video Rendering and set values.
    '/// </summary>
    '/// <param name="sender">btnStop sender.</param>
    '/// <param name="e">is not used.</param>
    Private Sub btnVideoStop_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoStop.Click

        ' Detaching the handler ends recording; this is also called from the frame handler when
        ' the last slot has been filled.
        RemoveHandler FrameReader.MultiSourceFrameArrived, AddressOf VideoAllFramesReady

        btnVideoStop.Enabled = False
        btnVideoStart.Enabled = True
        pbStatus.Visible = False
        imgDisplay.BackColor = Color.Silver
        lbl_Recording.Visible = False

        ' Frames are numbered from 1, and slot 0 is never shown, even when no frame was stored.
        sbVideo.Minimum = 1
        sbVideo.Maximum = Math.Max(VideoTopicalFrame, 1)
        sbVideo.Value = 1

        Timer.Enabled = False

        If VideoTopicalFrame > 0 Then

            If Mirror = True Then
                pbStatus.Value = 1
                pbStatus.Maximum = VideoTopicalFrame
                pbStatus.Visible = True

                For x As Integer = 1 To VideoTopicalFrame
                    pbStatus.Value = x
                    Try
                        ' Picture and depths are mirrored together so they stay aligned; a missing
                        ' picture is skipped, but its depths are still mirrored.
                        VideoPicture(x).RotateFlip(RotateFlipType.RotateNoneFlipX)
                    Catch ex As Exception
                    End Try
                    Mirror_Array(VideoDepths(x))

                Next
                pbStatus.Visible = False
            End If

            If Flip = True Then
                pbStatus.Value = 1
                pbStatus.Maximum = VideoTopicalFrame
                pbStatus.Visible = True

                For x As Integer = 1 To VideoTopicalFrame
                    pbStatus.Value = x
                    Try
                        ' Flipping works the same way as mirroring, with the picture and depths
                        ' kept aligned.
                        VideoPicture(x).RotateFlip(RotateFlipType.RotateNoneFlipY)
                    Catch ex As Exception
                    End Try
                    Flip_Array(VideoDepths(x))

                Next
                pbStatus.Visible = False
            End If

            btnAverage.Enabled = True
            btnMax.Enabled = True
            btnMin.Enabled = True
            sbVideo.Enabled = True
            btnVideoSave.Enabled = True
            btnRecord.Enabled = True

            lblFrame.Text = "1" & " / " & VideoTopicalFrame
            sbVideo.Maximum = VideoTopicalFrame
            sbVideo.Value = 1

            'set last Frame
            'print values to picture
            depths = VideoDepths(1)

            LivePicture = VideoPicture(1)

            NotRunningDisplay()

        End If

    End Sub

    '/// <summary>
    '/// Average the Video Frames
    '/// </summary>
    '/// <param name="sender">average button sender.</param>
    '/// <param name="e">is not used.</param>
    Public Sub btnAverage_Click(sender As System.Object, e As System.EventArgs) Handles btnAverage.Click
        Dim Averages(DepthWidth * DepthHeight) As Integer
        Dim Cycles(DepthWidth * DepthHeight) As Long
        Dim newDepths(DepthWidth * DepthHeight) As Int16

        'average Frames
        For i As Integer = 1 To VideoTopicalFrame
            newDepths = VideoDepths(i)

            For x As Integer = 1 To DepthWidth - 1
                For y As Integer = 1 To DepthHeight - 1
                    'add value to pixel
                    If newDepths(x + y * DepthWidth) <= TopicalDistanceMax And newDepths(x + y * DepthWidth) >= TopicalDistanceMin Then
                        ' Cycles holds the sum of in-range readings and Averages holds how many
                        ' there were; e.g. 1000, 1010 and 1030 average to 1013, and pixels with no
                        ' in-range reading keep the value of the last frame.
                        Cycles(x + y * DepthWidth) += newDepths(x + y * DepthWidth)
                        'create cycles
                        Averages(x + y * DepthWidth) += 1
                    End If
                Next
            Next
        Next

        'divide through cycles, into a copy so that the last frame keeps its values
        newDepths = CType(newDepths.Clone(), Int16())
        For x As Integer = 1 To DepthWidth - 1
            For y As Integer = 1 To DepthHeight - 1
                'Oldhandlig is only average
                If Averages(x + y * DepthWidth) > 0 Then newDepths(x + y * DepthWidth) = (Cycles(x + y * DepthWidth) / Averages(x + y * DepthWidth))
            Next
        Next

        'print values to picture
        depths = newDepths
        LivePicture = VideoPicture(2)

        'draw Canvas

        NotRunningDisplay()

    End Sub

    '/// <summary>
    '/// Max the Video Frames
    '/// </summary>
    '/// <param name="sender">Max button sender.</param>
    '/// <param name="e">is not used.</param>
    Public Sub btnMax_Click(sender As System.Object, e As System.EventArgs) Handles btnMax.Click
        Dim Max_depths() As Int16
        Dim New_depths() As Int16

        ReDim New_depths(DepthWidth * DepthHeight)
        ReDim Max_depths(DepthWidth * DepthHeight)


        'max Frames
        For i As Integer = 1 To VideoTopicalFrame
            Max_depths = VideoDepths(i)

            For x As Integer = 1 To DepthWidth - 1
                For y As Integer = 1 To DepthHeight - 1
                    'create new value for pixel
                    If Max_depths(x + y * DepthWidth) <= TopicalDistanceMax And Max_depths(x + y * DepthWidth) >= TopicalDistanceMin Then
                        ' New_depths starts at 0, so pixels with no in-range reading in any frame
                        ' stay 0.
                        If Max_depths(x + y * DepthWidth) > New_depths(x + y * DepthWidth) Then New_depths(x + y * DepthWidth) = Max_depths(x + y * DepthWidth)
                    End If

                Next
            Next
        Next

        'print values to picture
        depths = New_depths
        LivePicture = VideoPicture(2)

        'draw Canvas
        NotRunningDisplay()
    End Sub

    '/// <summary>
    '/// Min the Video Frames
    '/// </summary>
    '/// <param name="sender">min button sender.</param>
    '/// <param name="e">is not used.</param>
    Public Sub btnMin_Click(sender As System.Object, e As System.EventArgs) Handles btnMin.Click
        Dim Min_depths() As Int16
        Dim New_depths() As Int16

        ReDim New_depths(DepthWidth * DepthHeight)
        ReDim Min_depths(DepthWidth * DepthHeight)

        'min Frames
        For i As Integer = 1 To VideoTopicalFrame
            Min_depths = VideoDepths(i)

            For x As Integer = 1 To DepthWidth - 1
                For y As Integer = 1 To DepthHeight - 1
                    'create new value for pixel
                    If Min_depths(x + y * DepthWidth) <= TopicalDistanceMax And Min_depths(x + y * DepthWidth) >= TopicalDistanceMin Then

                        If (Min_depths(x + y * DepthWidth) < New_depths(x + y * DepthWidth)) Then
                            New_depths(x + y * DepthWidth) = Min_depths(x + y * DepthWidth)
                        ElseIf New_depths(x + y * DepthWidth) = 0 Then
                            New_depths(x + y * DepthWidth) = Min_depths(x + y * DepthWidth)
                        End If

                    End If

                Next
            Next
        Next

        'print values to picture
        depths = New_depths
        LivePicture = VideoPicture(2)

        'draw Canvas
        NotRunningDisplay()
    End Sub

    '/// <summary>
    '/// saves video frames to drive as r3v depth file and jpg pictures.
    '/// </summary>
    '/// <param name="sender">button sender.</param>
    '/// <param name="e">is not used.</param>
    Private Sub btnVideoSave_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoSave.Click
        Dim filename As String
        Dim Filehandle As Integer
        Dim i As Integer
        Dim Record As New Record_Structure
        Dim image As System.Drawing.Image

        ReDim Record.depths(DepthWidth * DepthHeight)

        'export to ini path
        Dim fd As New FolderBrowserDialog
        fd.ShowNewFolderButton = True

        If Directory.Exists(INI.bas_INI_Function.INI_Read_String("Settings", "ExportPath", "")) Then
            fd.SelectedPath = INI.bas_INI_Function.INI_Read_String("Settings", "ExportPath", "")
        Else
            fd.SelectedPath = Application.StartupPath
        End If

        If fd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        'write back to ini
        INI.bas_INI_Function.INI_Write_String("Settings", "ExportPath", fd.SelectedPath)

        ' get filename
        filename = InputBox("Please input Filename", "Renrotor", "")

        If Trim(filename) = "" Then
            Exit Sub
        End If

        ' Adds a separator only when the chosen folder does not already end with one.
        If fd.SelectedPath.Substring(Len(fd.SelectedPath) - 1) = "\" Then
            filename = fd.SelectedPath & filename
        Else
            filename = fd.SelectedPath & IO.Path.DirectorySeparatorChar & filename
        End If


        ' save to file
        Cursor.Current = Cursors.WaitCursor

        'fill array
        Filehandle = FreeFile()
        FileOpen(Filehandle, filename & ".r3v", OpenMode.Binary)

        For i = 1 To VideoTopicalFrame
            Record.depths = VideoDepths(i)
            ' One Record_Structure per frame, in frame order; loading reads them back the same way
            ' until end of file.
            FilePut(Filehandle, Record)

            Try
                image = VideoPicture(i)

                ' Pictures are saved next to the depth file as name plus a four-digit frame
                ' number, e.g. scan0001.jpg for frame 1.
                image.Save(filename & i.ToString("0000") & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)

            Catch ex As Exception
                MsgBox(ex.Message)

            End Try

        Next
        FileClose(Filehandle)

        Cursor.Current = Cursors.Default

    End Sub

    '/// <summary>
    '/// load video frames from drive as r3v depth file and jpg pictures.
    '/// </summary>
    '/// <param name="sender">button sender.</param>
    '/// <param name="e">is not used.</param>
    Private Sub btnVideoLoad_Click(sender As System.Object, e As System.EventArgs) Handles btnVideoLoad.Click
        Dim Filename As String
        Dim Filehandle, x As Integer
        Dim Record As New Record_Structure

        ReDim Record.depths(DepthWidth * DepthHeight)
        ' Holds pictures for 1000 frames and grows for longer recordings.
        ReDim VideoPicture(1000)

        ' Create an instance of the open file dialog box.
        Dim openFD As OpenFileDialog = New OpenFileDialog()

        ' Set filter options and filter index.
        openFD.InitialDirectory = INI.bas_INI_Function.INI_Read_String("Settings", "ExportPath", "")
        openFD.Filter = "Renrotor 3d (*.r3v)|*.r3v|All files (*.*)|*.*"
        openFD.FilterIndex = 1

        ' Call the ShowDialog method to show the dialog box.
        If openFD.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Filename = openFD.FileName

        If File.Exists(Filename) = False Then Exit Sub

        ' Removes the last four characters and expects an extension like .r3v, because the
        ' pictures are named from the same base.
        Filename = Filename.Substring(0, Len(Filename) - 4)

        ' load file
        Cursor.Current = Cursors.WaitCursor

        'fill array
        Filehandle = FreeFile()
        FileOpen(Filehandle, Filename & ".r3v", OpenMode.Binary)

        Do While Not EOF(Filehandle)
            FileGet(Filehandle, Record)
            x += 1
            If x > UBound(VideoPicture) Then ReDim Preserve VideoPicture(x)
            VideoDepths(x) = Record.depths

            Try
                ' Pictures are looked up by base name and a four-digit frame number, e.g.
                ' scan0001.jpg; each is copied, so its file is not kept open.
                Using picture As Image = System.Drawing.Image.FromFile(Filename & x.ToString("0000") & ".jpg")
                    VideoPicture(x) = New Bitmap(picture)
                End Using
            Catch ex As Exception
                MsgBox(ex.Message)

            End Try

        Loop

        FileClose(Filehandle)
        VideoTopicalFrame = x
        lblFrame.Text = "1" & " / " & VideoTopicalFrame
        sbVideo.Maximum = VideoTopicalFrame
        sbVideo.Value = 1
        btnVideoSave.Enabled = True
        btnAverage.Enabled = True
        btnMax.Enabled = True
        btnMin.Enabled = True
        sbVideo.Enabled = True

        'print values to picture
        depths = VideoDepths(1)

        LivePicture = VideoPicture(1)

        NotRunningDisplay()

        btnRecord.Enabled = True
        btnVideoSave.Enabled = True

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub trkHighLight_Scroll(sender As Object, e As EventArgs) Handles trkHighLight.Scroll
        txtHighLight.Text = trkHighLight.Value.ToString & " mm"
    End Sub

    Private Sub trkHighLight_ValueChanged(sender As Object, e As EventArgs) Handles trkHighLight.ValueChanged

        If isRunning = False Then NotRunningDisplay()
    End Sub

    Private Sub sbVideo_ValueChanged(sender As Object, e As EventArgs) Handles sbVideo.ValueChanged
        depths = VideoDepths(sbVideo.Value)
        lblFrame.Text = sbVideo.Value.ToString & " / " & VideoTopicalFrame.ToString
        Try
            LivePicture = VideoPicture(sbVideo.Value)
        Catch ex As Exception
        End Try

        NotRunningDisplay()
    End Sub

    ''' <summary>
    ''' While the bar is being dragged only the label changes; the frame is loaded in ValueChanged.
    ''' </summary>
    Private Sub sbVideo_Scroll(sender As Object, e As EventArgs) Handles sbVideo.Scroll
        lblFrame.Text = sbVideo.Value.ToString & " / " & VideoTopicalFrame.ToString
    End Sub

    Private Sub cutHigh_Click(sender As Object, e As EventArgs) Handles cutHigh.Click
        'allow only select from start of the frame to the current position
        VideoTopicalFrame = sbVideo.Value
        lblFrame.Text = sbVideo.Value.ToString & " / " & VideoTopicalFrame.ToString
        depths = VideoDepths(VideoTopicalFrame)
        sbVideo.Maximum = VideoTopicalFrame

        Try
            LivePicture = VideoPicture(VideoTopicalFrame)
        Catch ex As Exception

        End Try

        NotRunningDisplay()

    End Sub

    Private Sub cutLow_Click(sender As Object, e As EventArgs) Handles cutLow.Click
        'allow only select from current position to the end of the sequence
        Dim Movenum As Integer = sbVideo.Value
        Dim x As Integer

        ' Cutting at the current position drops that frame too: with 100 frames and the bar at 30,
        ' frames 31 to 100 move to 1 to 70 and the count becomes 70.
        For x = 1 To VideoTopicalFrame - sbVideo.Value
            VideoDepths(x) = VideoDepths(x + Movenum)
            VideoPicture(x) = VideoPicture(x + Movenum)
        Next

        VideoTopicalFrame = VideoTopicalFrame - Movenum
        sbVideo.Value = 1
        lblFrame.Text = sbVideo.Value.ToString & " / " & VideoTopicalFrame.ToString
        depths = VideoDepths(1)
        sbVideo.Maximum = VideoTopicalFrame

        Try
            LivePicture = VideoPicture(1)
        Catch ex As Exception
        End Try

        NotRunningDisplay()
    End Sub

    Private Sub chkSetPoint_CheckedChanged(sender As Object, e As EventArgs) Handles chkSetPoint.CheckedChanged
        If chkSetPoint.Checked = True Then
            chkSetPoint.BackColor = Color.Red
            SetPoint.XDifference = 0
            SetPoint.YDifference = 0
            SetPoint.XDepths = 0
            SetPoint.YDepths = 0
            SetPoint.XPicture = 0
            SetPoint.YPicture = 0
        Else
            chkSetPoint.BackColor = Color.Silver
        End If
    End Sub
#End Region


    Private Sub chkLINE_CheckedChanged(sender As Object, e As EventArgs) Handles chkLINE.CheckedChanged
        ' The setting is written to the INI file as soon as the box changes.
        INI.bas_INI_Function.INI_Write_Boolean("Display", "LineDisplay", chkLINE.Checked)
        If isRunning = False Then NotRunningDisplay()
    End Sub
End Class
