' Takes each frame set from a Kinect v2 multi-source reader, copies depth, colour, body-index and
' body data into buffers shared across the form, and builds the picture shown for the current
' display mode. It also holds the monitor form's control handlers: saving a scan, switching
' display modes, typing in distance limits, calibrating the balance board and showing the video
' panel. Nui_AllFrameReady is the hub. It calls the four RenrotorKinectV2Get functions, which fill
' depths, rawDepthPixelData, colorFrameData, bodyIndexFrameData and bodies. It then writes
' LivePicture, which the save handler and NotRunningDisplay read later. The field mode picks the
' rendering path in both the frame handler and NotRunningDisplay, and InEvent keeps the frame
' handler from running inside itself.
Imports BodyScanV2.Renrotor
Imports WiimoteLib
Imports BodyScanV2.WII_JR_bas
Imports BodyScanV2.INI
Imports System.IO.Ports
Imports System.Threading
Imports Microsoft.Kinect

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim Filename As String
        ' Pauses capture first, so depths and LivePicture stay fixed while they are written to
        ' disk.
        Call btnPause_Click(sender, e)
        Dim Picture As Image

        Dim objFBD As New System.Windows.Forms.FolderBrowserDialog
        objFBD.ShowNewFolderButton = True


        ' The last folder used comes from the INI file; if that folder no longer exists, the
        ' dialog starts in the application folder.
        If System.IO.Directory.Exists(INI_Read_String("Settings", "ExportPath", "")) Then
            objFBD.SelectedPath = INI_Read_String("Settings", "ExportPath", "")
        Else
            objFBD.SelectedPath = Application.StartupPath
        End If

        If objFBD.ShowDialog = Windows.Forms.DialogResult.Cancel Then

        Else
            ' The folder is saved before the name is asked for, so a blank name still remembers
            ' the folder but writes no files.
            INI_Write_String("Settings", "ExportPath", objFBD.SelectedPath)
            Filename = InputBox("Please input Filename", "Renrotor", "")
            If Trim(Filename) = "" Then Exit Sub


            ' Adds a separator only when the path does not already end in one. For example, "C:\"
            ' plus "scan" gives "C:\scan", and "D:\data" plus "scan" gives "D:\data\scan".
            If objFBD.SelectedPath.Substring(Len(objFBD.SelectedPath) - 1) = "\" Then
                Filename = objFBD.SelectedPath & Filename
            Else
                Filename = objFBD.SelectedPath & IO.Path.DirectorySeparatorChar & Filename
            End If

            Cursor.Current = Cursors.WaitCursor
            ' The distance limits are passed multiplied by 10. pbStatus is handed in so
            ' CompareSave can report progress while it writes the .r3d file.
            Renrotor.CompareSave(depths, TopicalDistanceMin * 10, TopicalDistanceMax * 10, Filename & ".r3d", pbStatus)

            ' Up to two images sit beside the scan: the live picture as name1.jpg and whatever
            ' imgDisplay currently shows as name2.jpg. A save that fails is reported in a message
            ' box and does not stop the other file.
            Picture = LivePicture
            If Not Picture Is Nothing AndAlso Picture.Width > 0 Then
                Try
                    Picture.Save(Filename & "1.jpg", Imaging.ImageFormat.Jpeg)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If


            Picture = imgDisplay.Image
            If Not Picture Is Nothing AndAlso Picture.Width > 0 Then
                Try
                    Picture.Save(Filename & "2.jpg", Imaging.ImageFormat.Jpeg)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            Cursor.Current = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' Redraws the display from the stored LivePicture when the sensor is not delivering frames. It
    ''' mirrors the per-mode rendering that Nui_AllFrameReady does for live data.
    ''' </summary>
    Private Sub NotRunningDisplay()
        ' This hides the picture-move group for every mode. The btnImageType handlers call this
        ' method first and only then make the group visible for mode 8, so that order must be
        ' kept.
        grpPictureMove.Visible = False

        If chkLINE.Checked Then
            ' The line is drawn into LivePicture itself, so the saved and the full-screen images
            ' include it too.
            PictureDrawLine(LivePicture)
        End If

        ' Modes 0 to 3 all show the raw live picture here. While the full-screen form is visible,
        ' imgDisplay is left alone.
        If Not frmVollBild.Visible Then

            If mode = 0 Then imgDisplay.Image = LivePicture
            If mode = 1 Then imgDisplay.Image = LivePicture
            If mode = 2 Then imgDisplay.Image = LivePicture
            If mode = 3 Then imgDisplay.Image = LivePicture
        End If

        If chkLivePicture.Checked Then
            picLivePicture.Image = LivePicture
        End If

        ' Modes 4 to 7 and 9 pass two arguments to LayerDisplay: a flag and a value of 0, 1 or 2.
        ' Mode 8 builds a colour picture instead.
        If mode = 4 Then
            LayerDisplay(False, 0)
        End If

        If mode = 5 Then
            LayerDisplay(True, 0)
        End If
        If mode = 6 Then
            LayerDisplay(False, 1)
        End If

        If mode = 7 Then
            LayerDisplay(True, 1)
        End If

        If mode = 8 Then
            createColorPictureSetPixel()
        End If
        If mode = 9 Then
            LayerDisplay(True, 2)
        End If
        If mode = 10 Then
            If isRunning Then
            End If
        End If

    End Sub
    Private Sub picLeftUp_MouseHover(sender As Object, e As EventArgs) Handles picLeftUp.MouseHover
        lblLeftUp.BackColor = Drawing.Color.Red
    End Sub
    Private Sub picLeftUp_MouseLeave(sender As Object, e As EventArgs) Handles picLeftUp.MouseLeave
        lblLeftUp.BackColor = grpMeasure.BackColor
    End Sub
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        MesspunktePositionieren()
    End Sub
    Public Sub btnImageType1_Click(sender As Object, e As EventArgs) Handles btnImageType1.Click
        ' Each image-type button stores its mode in the INI file under Display/Display so the
        ' choice can be restored. The buttons map to modes 0, 5, 7, 9 and 8 in turn.
        mode = 0
        INI_Write_String("Display", "Display", mode.ToString)
        ' The display is redrawn at once only when capture is stopped; while running, the next
        ' frame picks up the new mode.
        If Not isRunning Then NotRunningDisplay()
        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If

    End Sub
    Public Sub btnImageType2_Click(sender As Object, e As EventArgs) Handles btnImageType2.Click
        mode = 5
        INI_Write_String("Display", "Display", mode.ToString)
        If Not isRunning Then NotRunningDisplay()
        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If
    End Sub
    Public Sub btnImageType3_Click(sender As Object, e As EventArgs) Handles btnImageType3.Click
        mode = 7
        INI_Write_String("Display", "Display", mode.ToString)
        If Not isRunning Then NotRunningDisplay()
        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If
    End Sub
    Public Sub btnImageType4_Click(sender As Object, e As EventArgs) Handles btnImageType4.Click
        mode = 9
        INI_Write_String("Display", "Display", mode.ToString)
        If Not isRunning Then NotRunningDisplay()
        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If
    End Sub
    Public Sub btnImageType5_Click(sender As Object, e As EventArgs) Handles btnImageType5.Click
        ' Mode 8 is the only mode set by these buttons that shows the picture-move controls.
        mode = 8
        INI_Write_String("Display", "Display", mode.ToString)
        If Not isRunning Then NotRunningDisplay()
        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If
    End Sub

    Private Sub lblMaxDistance_DoubleClick(sender As Object, e As EventArgs) Handles lblMaxDistance.DoubleClick
        ' The track bar holds tenths. A value of 1234 is shown as 123, and the input is multiplied
        ' by 10 again and kept within the track bar's range.
        Dim Inhalt As String = InputBox("Distance Max", "Renrotor", Int(trkMaxDistance.Value / 10))
        If IsNumeric(Inhalt) Then trkMaxDistance.Value = Math.Min(Math.Max(CDbl(Inhalt) * 10, trkMaxDistance.Minimum), trkMaxDistance.Maximum)
    End Sub

    Private Sub lblMinDistance_DoubleClick(sender As Object, e As EventArgs) Handles lblMinDistance.DoubleClick
        ' Uses the same tenths scaling and clamping as the maximum. Input "45.67" becomes 456.7,
        ' and storing it in the integer track bar rounds it to 457.
        Dim Inhalt As String = InputBox("Distance Min", "Renrotor", Int(trkMinDistance.Value / 10))
        If IsNumeric(Inhalt) Then trkMinDistance.Value = Math.Min(Math.Max(CDbl(Inhalt) * 10, trkMinDistance.Minimum), trkMinDistance.Maximum)
    End Sub

    ''' <summary>
    ''' Pairs a point picked on the colour image with the same point picked on the depth view. XPos
    ''' and YPos are the current pointer position. In mode 0 the click records the picture
    ''' coordinate; in any other mode it records the depth coordinate.
    ''' </summary>
    Private Sub imgDisplay_Click(sender As Object, e As EventArgs) Handles imgDisplay.Click
        If mode = 0 Then
            SetPoint.XPicture = XPos
            SetPoint.YPicture = YPos
        Else
            SetPoint.XDepths = XPos
            SetPoint.YDepths = YPos
        End If
        ' A zero coordinate counts as not set yet, so the offset is computed only once both points
        ' exist. For example, picture (120,80) and depth (100,90) give an offset of (20,-10).
        ' Set-point mode then switches off.
        If SetPoint.XPicture > 0 And SetPoint.YPicture > 0 And SetPoint.XDepths > 0 And SetPoint.YDepths > 0 Then
            SetPoint.XDifference = SetPoint.XPicture - SetPoint.XDepths
            SetPoint.YDifference = SetPoint.YPicture - SetPoint.YDepths
            chkSetPoint.Checked = False
        End If
    End Sub

    Private Sub picRightUp_MouseHover(sender As Object, e As EventArgs) Handles picRightUp.MouseHover
        lblRightUp.BackColor = Drawing.Color.Red
    End Sub

    Private Sub picRightUp_MouseLeave(sender As Object, e As EventArgs) Handles picRightUp.MouseLeave
        lblRightUp.BackColor = grpMeasure.BackColor
    End Sub

    Private Sub picLeftDown_MouseHover(sender As Object, e As EventArgs) Handles picLeftDown.MouseHover
        lblLeftDown.BackColor = Drawing.Color.Red
    End Sub

    Private Sub picLeftDown_MouseLeave(sender As Object, e As EventArgs) Handles picLeftDown.MouseLeave
        lblLeftDown.BackColor = grpMeasure.BackColor
    End Sub

    Private Sub picRightDown_MouseLeave(sender As Object, e As EventArgs) Handles picRightDown.MouseLeave
        lblRightDown.BackColor = grpMeasure.BackColor
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Smooth_Deepth(depths)
    End Sub
    ''' <summary>
    ''' Returns True only when a depth frame was acquired and its size matches the preallocated
    ''' buffer. On a mismatch nothing is copied and the previous depths stay in place.
    ''' </summary>
    Private Function RenrotorKinectV2GetDepth(ByVal frameReference As DepthFrameReference) As Boolean
        Dim RueckWert As Boolean = False
        Dim DepthFrame As DepthFrame = frameReference.AcquireFrame()
        If Not DepthFrame Is Nothing Then
            Dim FrameDescription As FrameDescription = DepthFrame.FrameDescription
            Using DepthFrame
                DepthWidth = FrameDescription.Width
                DepthHeight = FrameDescription.Height
                If DepthWidth * DepthHeight = rawDepthPixelData.Length Then
                    ' The raw frame is kept in rawDepthPixelData because the coordinate mapper
                    ' later needs the unmirrored, unsmoothed values. depths gets a separate copy
                    ' that is later mirrored, flipped and smoothed in place.
                    DepthFrame.CopyFrameDataToArray(rawDepthPixelData)
                    For j = 0 To DepthWidth * DepthHeight - 1
                        depths(j) = rawDepthPixelData(j)
                    Next
                    RueckWert = True
                End If
            End Using
        End If
        Return RueckWert
    End Function
    ''' <summary>
    ''' HD path: the colour frame is written straight into the locked pixel memory of a new 32-bit
    ''' bitmap, so no separate byte buffer is needed. The copy length is stride times height.
    ''' </summary>
    Private Function RenrotorKinectV2GetHDPicture(ByVal frameReference As ColorFrameReference) As Boolean
        Dim fcf As ColorFrame = frameReference.AcquireFrame()
        Dim RueckWert As Boolean = False
        If Not fcf Is Nothing Then
            Dim LocalBmp As Bitmap = Nothing
            Dim fbd As Imaging.BitmapData = Nothing

            Dim FrameDescription As FrameDescription = fcf.FrameDescription
            LocalBmp = New Bitmap(FrameDescription.Width, FrameDescription.Height, Imaging.PixelFormat.Format32bppArgb)
            fbd = LocalBmp.LockBits(New Rectangle(0, 0, LocalBmp.Width, LocalBmp.Height), Imaging.ImageLockMode.WriteOnly, LocalBmp.PixelFormat)
            Dim imageBuffer As IntPtr = fbd.Scan0
            Dim imageSize As Integer = fbd.Stride * LocalBmp.Height
            Using fcf
                ' The GDI+ 32bpp ARGB layout in memory is BGRA byte order. That is why Bgra frames
                ' are copied as they are, and other formats are converted to Bgra first.
                If fcf.RawColorImageFormat = ColorImageFormat.Bgra Then
                    fcf.CopyRawFrameDataToIntPtr(imageBuffer, imageSize)
                Else
                    fcf.CopyConvertedFrameDataToIntPtr(imageBuffer, imageSize, ColorImageFormat.Bgra)
                End If
                ' UnlockBits must come before any further use of the bitmap.
                LocalBmp.UnlockBits(fbd)
                If HD4zu3 Then
                    LivePicture = ChangePictureSize(LocalBmp)
                    ' ChangePictureSize may return a new bitmap. The source is disposed only when
                    ' it is a different object, so the bitmap held by LivePicture is never
                    ' disposed.
                    If Not LivePicture Is LocalBmp Then LocalBmp.Dispose()
                Else
                    LivePicture = LocalBmp
                End If
                RueckWert = True
            End Using
        End If
        Return RueckWert
    End Function
    ''' <summary>
    ''' Non-HD colour path: fills colorFrameData as BGRA for the per-pixel composition in
    ''' Nui_AllFrameReady. It returns False and copies nothing if the frame size times bytesPerPixel
    ''' does not match the buffer length.
    ''' </summary>
    Private Function RenrotorKinectV2GetRGBPicture(ByVal frameReference As ColorFrameReference) As Boolean
        Dim fcf As ColorFrame = frameReference.AcquireFrame()
        Dim RueckWert As Boolean = False
        If Not fcf Is Nothing Then
            Dim FrameDescription As FrameDescription = fcf.FrameDescription
            PictureWidth = FrameDescription.Width
            PictureHight = FrameDescription.Height
            Using fcf
                If PictureWidth * PictureHight * bytesPerPixel = colorFrameData.Length Then
                    If fcf.RawColorImageFormat = ColorImageFormat.Bgra Then
                        fcf.CopyRawFrameDataToArray(colorFrameData)
                    Else
                        fcf.CopyConvertedFrameDataToArray(colorFrameData, ColorImageFormat.Bgra)
                    End If
                    RueckWert = True
                End If
            End Using
        End If
        Return RueckWert
    End Function
    ''' <summary>
    ''' Copies the per-pixel body index into bodyIndexFrameData. In the composition, 0xFF means no
    ''' body at that depth pixel.
    ''' </summary>
    Private Function RenrotorKinectV2GetBodyIndex(BodyIndexFrameReference As BodyIndexFrameReference) As Boolean
        Dim bodyIndexFrame As BodyIndexFrame = BodyIndexFrameReference.AcquireFrame()
        Dim RückWert As Boolean = False
        If Not bodyIndexFrame Is Nothing Then
            Using bodyIndexFrame

                Dim FrameDescription As FrameDescription = bodyIndexFrame.FrameDescription
                bodyIndexWidth = FrameDescription.Width
                bodyIndexHeight = FrameDescription.Height
                If bodyIndexWidth * bodyIndexHeight = bodyIndexFrameData.Length Then
                    bodyIndexFrame.CopyFrameDataToArray(bodyIndexFrameData)
                    RückWert = True
                End If
            End Using
        End If
        Return RückWert
    End Function
    Private Function RenrotorKinectV2GetBody(BodyFrameReference As BodyFrameReference) As Boolean
        Dim bodyFrame As BodyFrame = BodyFrameReference.AcquireFrame()
        Dim RückWert As Boolean = False
        If Not bodyFrame Is Nothing Then

            Using bodyFrame
                ' The bodies array is created once, sized from the first frame's BodyCount (upper
                ' bound BodyCount-1). Later frames refresh the same Body objects in place.
                If bodies Is Nothing Then
                    bodies = New Body(bodyFrame.BodyCount - 1) {}
                End If
                bodyFrame.GetAndRefreshBodyData(bodies)
                RückWert = True

            End Using
        End If
        Return RückWert
    End Function
    Private Sub Nui_AllFrameReady(sender As Object, e As MultiSourceFrameArrivedEventArgs)
        ' Guards against re-entry. Application.DoEvents at the end of this handler can pump
        ' messages that raise this event again before the current frame is done.
        If InEvent Then Exit Sub
        InEvent = True
        Dim depthOK As Boolean = False
        Dim ColorOk As Boolean = False
        Dim BodyIndexFound As Boolean = False
        Dim BodyFound As Boolean = False


        Dim multiSourceFrame As MultiSourceFrame = e.FrameReference.AcquireFrame()
        ' InEvent must be cleared before leaving; otherwise every later frame would be skipped.
        If multiSourceFrame Is Nothing Then InEvent = False : Exit Sub

        Dim depthFrameReference As DepthFrameReference = multiSourceFrame.DepthFrameReference
        depthOK = RenrotorKinectV2GetDepth(depthFrameReference)

        Dim colorFrameReference As ColorFrameReference = multiSourceFrame.ColorFrameReference
        ' In HD mode only depth and colour are read. Body index and body data are skipped, and so
        ' is the composed body image below, so LivePicture is the HD bitmap itself.
        If ImageHD.Checked Then
            ColorOk = RenrotorKinectV2GetHDPicture(colorFrameReference)
        Else
            ColorOk = RenrotorKinectV2GetRGBPicture(colorFrameReference)
        End If
        If Not ImageHD.Checked Then
            Dim bodyIndexFrameReference As BodyIndexFrameReference = multiSourceFrame.BodyIndexFrameReference
            BodyIndexFound = RenrotorKinectV2GetBodyIndex(bodyIndexFrameReference)

            Dim bodyFrameReference As BodyFrameReference = multiSourceFrame.BodyFrameReference
            BodyFound = RenrotorKinectV2GetBody(bodyFrameReference)
        End If
        Dim CloseFrame As Boolean = True
        If Not ImageHD.Checked Then
            ' The composed image is built only when all four frames arrived in this call.
            ' Otherwise LivePicture keeps the previous picture.
            If CloseFrame AndAlso ((depthOK) AndAlso (ColorOk) AndAlso (BodyIndexFound) AndAlso (BodyFound)) Then

                ' Maps every depth pixel to a colour-image coordinate, giving one ColorSpacePoint
                ' per index of rawDepthPixelData.
                coordinateMapper.MapDepthFrameToColorSpace(rawDepthPixelData, Me.colorPoints)
                Dim hlwert As Integer = trkHighLight.Value
                ' hlm tracks the nearest non-zero depth at or above the minimum in this frame. It
                ' starts at 10000, so a frame with no such pixel keeps 10000.
                Dim hlm As Integer = 10000

                ' The buffer is cleared before the background is copied in, so any part the
                ' background does not cover starts at zero.
                Array.Clear(displayPixels, 0, displayPixels.Length)
                For j = 0 To BackgroundDisplayPixels.Length - 1
                    displayPixels(j) = BackgroundDisplayPixels(j)
                Next
                For depthY = 0 To DepthHeight - 1
                    For depthX = 0 To DepthWidth - 1
                        Dim d As Double = depths(depthX + depthY * DepthWidth)
                        d = Int(d)
                        ' Depths are truncated to whole units, and values below the minimum count
                        ' as 0. They are then excluded by the nearest-depth search and by the
                        ' strict range test below.
                        If d < TopicalDistanceMin Then d = 0
                        If d < hlm And (d <> 0) Then hlm = d
                        Dim depthIndex As Integer = depthY * DepthWidth + depthX
                        Dim player As Byte = bodyIndexFrameData(depthIndex)
                        If player <> &HFF Then
                            If d < TopicalDistanceMax And d > TopicalDistanceMin Then
                                Dim colorPoint As ColorSpacePoint = colorPoints(depthIndex)

                                ' The colour coordinate is rounded to the nearest pixel. For
                                ' example, 312.5 becomes 313 and -0.4 becomes 0, which is still
                                ' inside the image.
                                Dim colorX As Integer = CInt(Math.Floor(colorPoint.X + 0.5))
                                Dim colorY As Integer = CInt(Math.Floor(colorPoint.Y + 0.5))


                                If (colorX >= 0) AndAlso (colorX < PictureWidth) AndAlso (colorY >= 0) AndAlso (colorY < PictureHight) Then
                                    ' Both buffers hold four bytes per pixel. Blue, green and red
                                    ' are copied from the colour pixel, and alpha is forced to
                                    ' opaque.
                                    Dim colorImageIndex As Integer = ((colorY * PictureWidth) + colorX) * bytesPerPixel
                                    Dim displayIndex As Integer = depthIndex * bytesPerPixel
                                    displayPixels(displayIndex) = colorFrameData(colorImageIndex)
                                    displayIndex += 1
                                    colorImageIndex += 1
                                    displayPixels(displayIndex) = colorFrameData(colorImageIndex)
                                    displayIndex += 1
                                    colorImageIndex += 1
                                    displayPixels(displayIndex) = colorFrameData(colorImageIndex)
                                    displayIndex += 1
                                    displayPixels(displayIndex) = &HFF
                                End If
                            End If
                        End If

                    Next
                Next


                ' Highlight pass: body pixels whose depth lies within trkHighLight of the nearest
                ' depth hlm are painted over in a grey tone. A value of 0 turns the pass off.
                If hlwert > 0 Then
                    For depthY = 0 To DepthHeight - 1
                        For depthX = 0 To DepthWidth - 1

                            Dim depthIndex As Integer = depthY * DepthWidth + depthX
                            Dim player As Byte = bodyIndexFrameData(depthIndex)
                            If player <> &HFF Then
                                ' This test reads depths as stored, without truncation, but it is
                                ' the same array the nearest depth was taken from, because
                                ' mirroring and smoothing happen only after composition.
                                If depths((depthX) + (depthY) * DepthWidth) < hlm + hlwert And depths((depthX) + (depthY) * DepthWidth) > 0 And depths((depthX) + (depthY) * DepthWidth) > TopicalDistanceMin Then
                                    Dim colorPoint As ColorSpacePoint = colorPoints(depthIndex)

                                    Dim colorX As Integer = CInt(Math.Floor(colorPoint.X + 0.5))
                                    Dim colorY As Integer = CInt(Math.Floor(colorPoint.Y + 0.5))


                                    If (colorX >= 0) AndAlso (colorX < PictureWidth) AndAlso (colorY >= 0) AndAlso (colorY < PictureHight) Then
                                        Dim colorImageIndex As Integer = ((colorY * PictureWidth) + colorX) * bytesPerPixel
                                        Dim displayIndex As Integer = depthIndex * bytesPerPixel
                                        ' Blue is zeroed, and green and red both take depth*1.275
                                        ' mod 255. For example, 900 gives 1147.5 mod 255 = 127.5,
                                        ' which is stored in the byte as 128.
                                        displayPixels(displayIndex) = 0
                                        displayIndex += 1
                                        colorImageIndex += 1
                                        displayPixels(displayIndex) = ((depths((depthX) + (depthY) * DepthWidth) * 1) * (1.275) Mod 255)
                                        displayIndex += 1
                                        colorImageIndex += 1
                                        displayPixels(displayIndex) = ((depths((depthX) + (depthY) * DepthWidth) * 1) * (1.275) Mod 255)
                                        displayIndex += 1
                                        displayPixels(displayIndex) = &HFF
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If


                ' The stride is the bitmap width times bytesPerPixel, matching the depth-sized
                ' layout of displayPixels.
                bodyBitmap.WritePixels(New System.Windows.Int32Rect(0, 0, bodyBitmap.PixelWidth, bodyBitmap.PixelHeight), displayPixels, bodyBitmap.PixelWidth * bytesPerPixel, 0)

                LivePicture = ConvertWriteableBitmapToBitmap(bodyBitmap)
            End If
        End If

        ' Mirroring, flipping and smoothing change only depths. They come after composition, so
        ' the mapped image is built from unflipped data and LivePicture is flipped on its own
        ' further down.
        If Mirror Then Mirror_Array(depths)
        If Flip Then Flip_Array(depths)


        Smooth_Array(depths, TopicalDistanceMin, TopicalDistanceMax)

        ' When the combine form is open, it does its own rendering instead of the mode-specific
        ' layer display.
        If Not frm_Combine.Visible Then

            If mode = 4 Then LayerDisplay(False, 0)
            If mode = 5 Then LayerDisplay(True, 0)
            If mode = 6 Then LayerDisplay(False, 1)
            If mode = 7 Then LayerDisplay(True, 1)
            If mode = 8 Then createColorPictureSetPixel()
            If mode = 9 Then
                LayerDisplay(True, 2)
            End If
        End If
        If frm_Combine.Visible Then frm_Combine.frm_Combine_Aufrufen()

        If Mirror Then LivePicture.RotateFlip(RotateFlipType.RotateNoneFlipX)
        ' Rotate180FlipX is equivalent to a vertical flip, matching Flip_Array on the depth data.
        If Flip Then LivePicture.RotateFlip(RotateFlipType.Rotate180FlipX)

        If chkLivePicture.Checked Then picLivePicture.Image = LivePicture


        ' In mode 0 the live picture goes either to the full-screen form (and to its second image
        ' when PictureMulti is set) or to the main display. Invalidate forces the repaint.
        If mode = 0 Then
            If chkLINE.Checked Then
                PictureDrawLine(LivePicture)
            End If

            If Not frm_Combine.Visible Then
                If Renrotor.frm_Vollbild_IsVisible Then
                    frmVollBild.imgDisplay.Image = LivePicture
                    frmVollBild.imgDisplay.Invalidate()
                    If frmVollBild.PictureMulti Then
                        frmVollBild.imgReal.Image = LivePicture
                        frmVollBild.imgReal.Invalidate()
                    End If
                Else
                    imgDisplay.Image = LivePicture
                    imgDisplay.Invalidate()
                End If

            End If
        End If

        Application.DoEvents()
        InEvent = False

    End Sub
    ''' <summary>
    ''' Turning the balance board on unchecks the live picture, measurement, side-cam and podo-cam
    ''' options, connects the board, lays its tab over the measurement group and starts the shared
    ''' timer.
    ''' </summary>
    Private Sub chkBalanceBoard_CheckedChanged(sender As Object, e As EventArgs) Handles chkBalanceBoard.CheckedChanged
        If chkBalanceBoard.Checked Then
            If chkLivePicture.Checked Then chkLivePicture.Checked = False
            If chkMeasurement.Checked Then chkMeasurement.Checked = False
            If chkSideCam.Checked Then chkSideCam.Checked = False
            If chkPodoCam.Checked Then chkPodoCam.Checked = False
            BBConnected = Connection()
            TabBalanceBoard.Left = grpMeasure.Left
            TabBalanceBoard.Top = grpMeasure.Top
            TabBalanceBoard.Visible = True
            Timer.Enabled = True
        Else
            TabBalanceBoard.Visible = False
            ' The timer also serves measurement, so it keeps running while that option is still
            ' checked.
            If Not chkMeasurement.Checked Then Timer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Takes the current per-sensor and total readings in kilograms as zero offsets. They are
    ''' stored times 100 through Str, which puts a leading space before positive numbers: 1.234 kg
    ''' is written as " 123.4".
    ''' </summary>
    Private Sub Set0_Click(sender As Object, e As EventArgs) Handles Set0.Click
        TL0 = ws.BalanceBoardState.SensorValuesKg.TopLeft
        TR0 = ws.BalanceBoardState.SensorValuesKg.TopRight
        BL0 = ws.BalanceBoardState.SensorValuesKg.BottomLeft
        BR0 = ws.BalanceBoardState.SensorValuesKg.BottomRight
        TT0 = ws.BalanceBoardState.WeightKg
        INI_Write_String("BalanceBoard", "CalibrationTL0", Str(TL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTR0", Str(TR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBL0", Str(BL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBR0", Str(BR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTT0", Str(TT0 * 100))
    End Sub
    Private Sub Depths_Array_Anlegen()
        ' ReDim takes an upper bound, so depths gets DepthWidth*DepthHeight+1 elements. The depth
        ' copy fills indices 0 to DepthWidth*DepthHeight-1.
        ReDim depths(DepthWidth * DepthHeight)
    End Sub
    Private Sub picCOG_Click(sender As Object, e As EventArgs) Handles picCOG.Click

    End Sub

    Private Sub picCOG_Paint(sender As Object, e As PaintEventArgs) Handles picCOG.Paint

    End Sub

    ''' <summary>
    ''' Clears all five zero offsets and saves them, so Str writes " 0" for each key.
    ''' </summary>
    Private Sub Set0_Reset_Click(sender As Object, e As EventArgs) Handles Set0_Reset.Click
        TL0 = 0
        TR0 = 0
        BL0 = 0
        BR0 = 0
        TT0 = 0
        INI_Write_String("BalanceBoard", "CalibrationTL0", Str(TL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTR0", Str(TR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBL0", Str(BL0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationBR0", Str(BR0 * 100))
        INI_Write_String("BalanceBoard", "CalibrationTT0", Str(TT0 * 100))
    End Sub

    Private Sub btnVideo_Click(sender As Object, e As EventArgs) Handles btnVideo.Click
        ' Capture is paused only when the pause button is enabled. The video group is then placed
        ' just below the depth label.
        If btnPause.Enabled Then btnPause_Click(sender, e)
        grpVideo.Left = lblDepth.Left
        grpVideo.Top = lblDepth.Top + lblDepth.Height
        grpVideo.Visible = True
    End Sub

    Private Sub btnLive_Click(sender As Object, e As EventArgs) Handles btnLive.Click
        grpVideo.Visible = False
    End Sub
End Class
