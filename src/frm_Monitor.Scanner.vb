' Connects the depth sensor to the monitor form and drives it from the form's controls. On load it
' reads the INI settings, checks the licence, lays out the controls, opens the sensor through
' InitScanner and may then start measuring or load a measurement. btnStart_Click calls
' StartHandler, which sizes the frame buffers, loads the background image into
' BackgroundDisplayPixels and subscribes Nui_AllFrameReady to the multi-source reader.
' btnPause_Click detaches that handler through StopHandler. The distance trackbars share
' TopicalDistanceMin/Max with the mouse readout, which looks up the depths array at the cursor,
' and they keep the two values ordered.
Option Strict Off
Option Explicit On

Imports Microsoft.Kinect
Imports System.IO
Imports BodyScanV2.INI
Imports BodyScanV2.Renrotor

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keyboard shortcuts. PageDown (Keys.Next) starts, PageUp (Keys.Prior) stops or pauses, and
    ''' the period key averages or records. Which buttons they drive depends on whether the video
    ''' group is visible. Each call only happens while its button is enabled, except record, which
    ''' is always called.
    ''' </summary>
    Private Sub frm_Monitor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If grpVideo.Visible Then

            If e.KeyCode = Keys.Next Then
                If btnVideoStart.Enabled Then btnVideoStart_Click(sender, e)
            ElseIf e.KeyCode = Keys.Prior Then
                If btnVideoStop.Enabled Then btnVideoStop_Click(sender, e)
            ElseIf e.KeyCode = Keys.OemPeriod Then
                If btnAverage.Enabled Then btnAverage_Click(sender, e)
            End If

        Else

            If e.KeyCode = Keys.Next Then
                If btnStart.Enabled Then btnStart_Click(sender, e)
            ElseIf e.KeyCode = Keys.Prior Then
                If btnPause.Enabled Then btnPause_Click(sender, e)
            ElseIf e.KeyCode = Keys.OemPeriod Then
                btnRecord_Click(sender, e)
            End If

        End If

    End Sub

    Private Sub frm_Monitor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = Me.Text & " Version: " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.MinorRevision

        AustauschDatei_Laden()

        ' A software key sets the licence fields directly. Otherwise the hardware lock must be
        ' read, or End terminates the process at once. In both cases Check_Licence must pass as
        ' well.
        If Hardlock.AKSHardlock.Licence.SoftwareKey = True Then
            Hardlock.AKSHardlock.Licence.SoftwareType = 1
            Hardlock.AKSHardlock.Licence.BodyScan = 3
        Else

            If True Then
                If Hardlock.AKSHardlock.HL_Auslesen = False Then End
            End If

        End If

        If True Then

            If Hardlock.AKSHardlock.Check_Licence = False Then End

        End If

        check_command_line()

        ' The basic image-type group sits exactly over the combo box, so ExpertDisplay only
        ' decides which of the two is visible in the same place.
        grpBasicImageType.Left = cmbImageType.Left
        grpBasicImageType.Top = cmbImageType.Top

        If INI_Read_Boolean("Settings", "ExpertDisplay", False) = True Then
            cmbImageType.Visible = True
            grpBasicImageType.Visible = False
        Else
            cmbImageType.Visible = False
            grpBasicImageType.Visible = True
        End If

        If INI_Read_Boolean("Combine", "UseCombine", False) = True Then
            btn_Combine.Visible = True
            btnSaveCombine.Visible = True
        Else
            btn_Combine.Visible = False
            btnSaveCombine.Visible = False
        End If

        ' An empty viewer path falls back to a temp folder beside the executable and is written
        ' back, so later reads find a value.
        If Trim(INI_Read_String("PLYSettings", "PLYViewerPath", "")) = "" Then
            INI_Write_String("PLYSettings", "PLYViewerPath", Path.GetDirectoryName(Application.ExecutablePath) & "\temp")
        End If

        UseSmoothing = INI_Read_Boolean("Settings", "UseSmoothing", False)
        LoopCount = INI_Read_Integer("Settings", "SmoothCount", 4)

        Mirror = INI_Read_Boolean("Settings", "DisplayMirror", True)
        Flip = INI_Read_Boolean("Settings", "DisplayFlip", False)

        SpeedLoop_FrameReady = INI_Read_Integer("SpeedLoop", "FrameReady", 4)
        SpeedLoop_Depths = INI_Read_Integer("SpeedLoop", "Depths", 2)
        SpeedLoop_Combine = INI_Read_Integer("SpeedLoop", "Combine", 3)

        UseBalanceBoard = INI_Read_Boolean("BalanceBoard", "UseBalanceBoard", False)
        chkBalanceBoard.Visible = UseBalanceBoard

        ' Calibration values are stored as integers in hundredths; `/` yields a Double, so 1234
        ' becomes 12.34.
        TL0 = INI_Read_Integer("BalanceBoard", "CalibrationTL0", 0) / 100
        TR0 = INI_Read_Integer("BalanceBoard", "CalibrationTR0", 0) / 100
        BL0 = INI_Read_Integer("BalanceBoard", "CalibrationBL0", 0) / 100
        BR0 = INI_Read_Integer("BalanceBoard", "CalibrationBR0", 0) / 100
        TT0 = INI_Read_Integer("BalanceBoard", "CalibrationTT0", 0) / 100

        ' Comparisons bind tighter than And, so the warning appears only when both cameras are
        ' enabled and their CameraNr values are equal.
        If INI_Read_Boolean("SideCam", "Use", False) = INI_Read_Boolean("PodoCam", "Use", False) And INI_Read_Boolean("PodoCam", "Use", False) = True Then
            If INI_Read_Integer("SideCam", "CameraNr", 0) = INI_Read_Integer("PodoCam", "CameraNr", 0) Then MsgBox("SideCam + PodoCam use the same Source.", MsgBoxStyle.Information, "Renrotor")
        End If

        If INI_Read_Boolean("SideCam", "Use", False) = True Then
            ' The index check leaves the camera unassigned when out of range, and the checkbox is
            ' then not shown.
            If TouchlessCam.Cameras.Count - 1 >= INI_Read_Integer("SideCam", "CameraNr", 0) Then CameraSideCam = TouchlessCam.Cameras.ElementAt(INI_Read_Integer("SideCam", "CameraNr", 0))

            chkSideCam.Visible = Not CameraSideCam Is Nothing
        Else
            chkSideCam.Visible = False
        End If

        If INI_Read_Boolean("PodoCam", "Use", False) = True Then
            ' The PodoCam is handled like the SideCam: an index past the end of the camera list
            ' leaves it unassigned and its checkbox hidden.
            If TouchlessCam.Cameras.Count - 1 >= INI_Read_Integer("PodoCam", "CameraNr", 0) Then CameraPodoCam = TouchlessCam.Cameras.ElementAt(INI_Read_Integer("PodoCam", "CameraNr", 0))

            chkPodoCam.Visible = Not CameraPodoCam Is Nothing
        Else
            chkPodoCam.Visible = False
        End If

        ' Setting a trackbar Value raises its ValueChanged handler, which writes the value back to
        ' the INI once the handle exists and redraws if not running. The minimum is floored at
        ' 500, the same floor InitScanner uses.
        trkMaxDistance.Value = INI_Read_Integer("Distance", "DistanceHighUser", 1000)

        If INI_Read_Integer("Distance", "DistanceLowUser", 500) < 500 Then
            trkMinDistance.Value = 500
        Else
            trkMinDistance.Value = INI_Read_Integer("Distance", "DistanceLowUser", 500)
        End If

        ' Values other than 1 to 3 leave the distance buttons as the designer set them.
        Select Case INI_Read_Integer("Distance", "DistanceDefault", 0)
            Case 1
                btnSetDistance1.Checked = True
            Case 2
                btnSetDistance2.Checked = True
            Case 3
                btnSetDistanceUser.Checked = True
        End Select

        ' Assigning SelectedIndex raises cmbImageType_SelectedIndexChanged, which sets mode and
        ' stores it again.
        cmbImageType.SelectedIndex = INI_Read_Integer("Display", "Display", 7)
        trkXAdd.Value = INI_Read_Integer("Display", "AddPicX", 0)
        trkYAdd.Value = INI_Read_Integer("Display", "AddPixY", 0)

        ' The picture box is sized to the depth frame, so mouse coordinates map one-to-one onto
        ' depth pixels in imgDisplay_MouseMove.
        imgDisplay.Width = DepthWidth
        imgDisplay.Height = DepthHeight
        MesspunktePositionieren()

        grpLogo.Left = grpMeasure.Left
        grpLogo.Top = grpMeasure.Top

        chkLINE.Checked = INI_Read_Boolean("Display", "LineDisplay", False)

        trkHighLight.Value = INI_Read_Integer("Display", "HighLightValue", 0)

        txtHighLight.Text = trkHighLight.Value.ToString & " mm"

        lblDepth.Text = ""
        lblFrame.Text = ""
        grpMain.Width = 980


        Me.Left = INI_Read_Integer("DisplayMonitor", "Left", 10)
        Me.Top = INI_Read_Integer("DisplayMonitor", "Top", 10)
        Me.Width = INI_Read_Integer("DisplayMonitor", "Width", 1000)
        Me.Height = INI_Read_Integer("DisplayMonitor", "Height", 660)
        ' Bounds are set first so the restored size is kept.
        If INI_Read_Integer("DisplayMonitor", "WindowState", 0) = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Maximized

        ' The Boolean result is not used here. btnStart_Click checks depthFrameDescription
        ' instead.
        InitScanner()

        ' A measurement named for loading takes precedence. Otherwise live scanning may start
        ' automatically, and the diet_insoles flag also switches to full screen.
        If load_measurement = True Then
            btnLoad_Click(sender, e)
        Else
            If INI_Read_Boolean("Settings", "AutoMeasureStart", True) = True Then btnStart_Click(sender, e)
            If diet_insoles Then btnVollbild_Click(sender, e)
        End If

    End Sub

    Private Function InitScanner() As Boolean

        Try

            nui = KinectSensor.GetDefault()
            nui.Open()

            coordinateMapper = nui.CoordinateMapper

            ' One multi-source reader delivers colour, depth, body-index and body frames together
            ' to a single event handler.
            FrameReader = nui.OpenMultiSourceFrameReader(FrameSourceTypes.Color Or FrameSourceTypes.Depth Or FrameSourceTypes.BodyIndex Or FrameSourceTypes.Body)

            colorFrameDescription = nui.ColorFrameSource.FrameDescription
            depthFrameDescription = nui.DepthFrameSource.FrameDescription
            bodyIndexFrameDescription = nui.BodyIndexFrameSource.FrameDescription

            ' The same 500 floor as the minimum-distance trackbar applies here.
            If INI_Read_Integer("Distance", "DistanceLowUser", 500) < 500 Then
                MinDistanceThreshold = 500
            Else
                MinDistanceThreshold = INI_Read_Integer("Distance", "DistanceLowUser", 500)
            End If

            MaxDistanceThreshold = INI_Read_Integer("Distance", "DistanceHighUser", 1000)

            Return True

        Catch ex As Exception

            MsgBox(ex.Message)

            Dim msg As String = "There is an Error during connection to the 3D-Device" & vbNewLine
            msg = msg & "Please connect the Scanner and restart measurementsoftware"

            MsgBox(msg, MsgBoxStyle.Critical, "Renrotor")
            Return False

        End Try

    End Function

    Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click

        ' Without a connected scanner (InitScanner failed) there is nothing to start.
        If depthFrameDescription Is Nothing Then Exit Sub

        If load_measurement = True Then
            ' Leaving a loaded measurement for live scanning takes the next record-set number for
            ' the folder shown in lblPath.
            lblRecordsetNumber.Text = Finde_Naechste_Nummer(lblPath.Text)
            load_measurement = False
        End If

        StartHandler()
        btnRecord.Enabled = True
        btnPause.Enabled = True
        btnStart.Enabled = False
        btnSave.Enabled = True
        isRunning = True

        InEvent = False

        ' If both cameras are checked, the PodoCam wins because it is assigned last. Capture size
        ' comes from the Cam section, 640×480 by default.
        If chkSideCam.Checked = True Then
            TouchlessCam.CurrentCamera = CameraSideCam
            TouchlessCam.CurrentCamera.CaptureHeight = INI_Read_Integer("Cam", "Height", 480)
            TouchlessCam.CurrentCamera.CaptureWidth = INI_Read_Integer("Cam", "Width", 640)
        End If

        If chkPodoCam.Checked = True Then
            TouchlessCam.CurrentCamera = CameraPodoCam
            TouchlessCam.CurrentCamera.CaptureHeight = INI_Read_Integer("Cam", "Height", 480)
            TouchlessCam.CurrentCamera.CaptureWidth = INI_Read_Integer("Cam", "Width", 640)
        End If

    End Sub

    Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click

        ' Detaching the frame handler stops display updates; clearing CurrentCamera releases the
        ' side or podo camera.
        StopHandler()
        btnPause.Enabled = False
        btnStart.Enabled = True

        TouchlessCam.CurrentCamera = Nothing

        isRunning = False

    End Sub

    Private Sub StartHandler()
        ' Buffers are reallocated on every start from the current frame sizes. For a 512×424 depth
        ' frame this gives 217,088 UShorts, and at 4 bytes per pixel a display buffer of that size
        ' takes 868,352 bytes.
        rawDepthPixelData = New UShort(depthFrameDescription.Width * depthFrameDescription.Height - 1) {}
        colorPoints = New ColorSpacePoint(displayWidth * displayHeight - 1) {}

        colorFrameData = New [Byte](PictureWidth * PictureHight * bytesPerPixel - 1) {}

        displayPixels = New [Byte](displayWidth * displayHeight * bytesPerPixel - 1) {}
        BackgroundDisplayPixels = New [Byte](displayWidth * displayHeight * bytesPerPixel - 1) {}
        bodyIndexFrameData = New [Byte](displayWidth * displayHeight - 1) {}

        bodyBitmap = New System.Windows.Media.Imaging.WriteableBitmap(displayWidth, displayHeight, 96.0, 96.0, System.Windows.Media.PixelFormats.Bgra32, Nothing)

        HD4zu3 = INI_Read_Boolean("Settings", "HD4zu3", True)

        ' Background.jpg is opened relative to the current directory.
        Dim bmp As New Bitmap("Background.jpg")

        If Mirror = True Then bmp.RotateFlip(RotateFlipType.RotateNoneFlipX)
        ' Rotate180FlipX equals a vertical flip, so Mirror and Flip together turn the image upside
        ' down as well as mirroring it.
        If Flip = True Then bmp.RotateFlip(RotateFlipType.Rotate180FlipX)

        Dim ei As New Rectangle(0, 0, bmp.Width, bmp.Height)

        Dim bmpData As System.Drawing.Imaging.BitmapData = bmp.LockBits(ei, Drawing.Imaging.ImageLockMode.ReadWrite, Drawing.Imaging.PixelFormat.Format32bppArgb)

        Dim ptr As IntPtr = bmpData.Scan0

        ' Stride × Height bytes are copied into a buffer sized for the display, so the image's
        ' 32-bit size must fit displayWidth × displayHeight × bytesPerPixel or Marshal.Copy
        ' throws.
        Dim numBytes As Integer = Math.Abs(bmpData.Stride) * bmp.Height

        Runtime.InteropServices.Marshal.Copy(ptr, BackgroundDisplayPixels, 0, numBytes)

        bmp.UnlockBits(bmpData)
        bmp.Dispose()


        ' Each start adds one subscription and StopHandler removes one. A fresh delegate to the
        ' same method and instance counts as equal, so RemoveHandler finds it.
        AddHandler FrameReader.MultiSourceFrameArrived, New EventHandler(Of MultiSourceFrameArrivedEventArgs)(AddressOf Nui_AllFrameReady)

    End Sub

    Private Sub StopHandler()

        Try

            ' Any error here, such as a reader that was never created, is swallowed so pausing
            ' always updates the buttons.
            RemoveHandler FrameReader.MultiSourceFrameArrived, New EventHandler(Of MultiSourceFrameArrivedEventArgs)(AddressOf Nui_AllFrameReady)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub imgDisplay_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgDisplay.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right click stores its offset from the image centre. On a 512×424 image, a click
            ' at (300, 200) gives (44, −12).
            PictureDrawLineCenterX = e.X - imgDisplay.Width / 2
            PictureDrawLineCenterY = e.Y - imgDisplay.Height / 2
        End If

    End Sub
    Private Sub imgDisplay_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgDisplay.MouseEnter

    End Sub
    Sub imgDisplay_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgDisplay.MouseMove

        ' In mode 0 with the HD image selected, no depth readout is given.
        If mode = 0 And ImageHD.Checked = True Then
            Exit Sub
        End If

        Dim mausposition_target As System.Drawing.Point = e.Location

        XPos = e.X
        YPos = e.Y

        If IsNothing(depths) Then Exit Sub

        ' In mode 0 without a set point, the cursor is shifted by SetPoint's differences so it
        ' lines up with the depth pixel under the displayed image.
        If chkSetPoint.Checked = False And mode = 0 Then
            mausposition_target.X = mausposition_target.X - SetPoint.XDifference
            mausposition_target.Y = mausposition_target.Y - SetPoint.YDifference

            XPos = mausposition_target.X
            YPos = mausposition_target.Y

        End If

        ' Clamping keeps the index inside depths, which is read row-major: (10, 2) on a 512-wide
        ' frame is element 10 + 2×512 = 1034.
        If mausposition_target.X > DepthWidth - 1 Then mausposition_target.X = DepthWidth - 1
        If mausposition_target.Y > DepthHeight - 1 Then mausposition_target.Y = DepthHeight - 1
        If mausposition_target.X < 0 Then mausposition_target.X = 0
        If mausposition_target.Y < 0 Then mausposition_target.Y = 0

        If XPos > DepthWidth - 1 Then XPos = DepthWidth - 1
        If YPos > DepthHeight - 1 Then YPos = DepthHeight - 1
        If XPos < 0 Then XPos = 0
        If YPos < 0 Then YPos = 0

        Try
            Dim tempdepth As Double = depths(mausposition_target.X + mausposition_target.Y * DepthWidth)

            ' Only depths inside the current distance window are converted. RealWorldXYZ_2015
            ' takes depth, row, column, and GetXYZ is read after the call.
            If tempdepth >= TopicalDistanceMin And tempdepth <= TopicalDistanceMax Then
                RealWorldXYZ_2015(tempdepth, mausposition_target.Y, mausposition_target.X)

                lblDepth.Text = "X " & mausposition_target.X & ": " & GetXYZ.x.ToString & "    Y" & mausposition_target.Y & ": " & GetXYZ.y.ToString & "    z: " & GetXYZ.z.ToString
            Else
                lblDepth.Text = ""
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub trkMaxDistance_ValueChanged(sender As Object, e As EventArgs) Handles trkMaxDistance.ValueChanged

        ' Keeps max above min. Moving max to 800 with min at 800 pushes min to 799, which raises
        ' the min handler and saves DistanceLowUser too. This does not happen when max is at the
        ' minimum trackbar's lowest value.
        If trkMaxDistance.Value <= trkMinDistance.Value Then
            If trkMaxDistance.Value > trkMinDistance.Minimum Then
                trkMinDistance.Value = trkMaxDistance.Value - 1
            End If
        End If

        TopicalDistanceMin = trkMinDistance.Value
        TopicalDistanceMax = trkMaxDistance.Value

        SetMinMaxDistance()

        If IsHandleCreated Then INI_Write_String("Distance", "DistanceHighUser", trkMaxDistance.Value.ToString)

        If isRunning = False Then
            NotRunningDisplay()
        End If


    End Sub

    Private Sub SetMinMaxDistance()

        ' Trackbar values are millimetres, shown in centimetres: 1000 becomes "100.0 cm".
        lblMinDistance.Text = (TopicalDistanceMin / 10).ToString("0.0") & " cm"
        lblMaxDistance.Text = (TopicalDistanceMax / 10).ToString("0.0") & " cm"

        ' Until the sensor object exists, only the labels change; the thresholds keep the values
        ' InitScanner set.
        If IsNothing(nui) Then Exit Sub

        MaxDistanceThreshold = TopicalDistanceMax
        MinDistanceThreshold = TopicalDistanceMin

    End Sub

    Private Sub trkMinDistance_ValueChanged(sender As Object, e As EventArgs) Handles trkMinDistance.ValueChanged

        If trkMinDistance.Value >= trkMaxDistance.Value Then
            ' This mirrors the max handler: min reaching max pushes max one above it, unless min
            ' is already at max's Maximum.
            If trkMinDistance.Value < trkMaxDistance.Maximum Then
                trkMaxDistance.Value = trkMinDistance.Value + 1
            End If
        End If

        TopicalDistanceMin = trkMinDistance.Value
        TopicalDistanceMax = trkMaxDistance.Value

        SetMinMaxDistance()

        If IsHandleCreated Then INI_Write_String("Distance", "DistanceLowUser", trkMinDistance.Value.ToString)

        If isRunning = False Then
            NotRunningDisplay()
        End If

    End Sub

    Private Sub cmbImageType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbImageType.SelectedIndexChanged

        ' The index is saved as the display mode; mode 8 is the only one that shows the
        ' picture-move controls.
        mode = cmbImageType.SelectedIndex

        INI_Write_String("Display", "Display", mode.ToString)

        If isRunning = False Then
            NotRunningDisplay()
        End If

        If mode = 8 Then
            grpPictureMove.Visible = True
        Else
            grpPictureMove.Visible = False
        End If

    End Sub

    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        ' After the modal dialog closes, only these display, combine, orientation and speed
        ' settings are re-read. Smoothing, balance board and distance keep the values read at
        ' load.
        frm_Settings.ShowDialog()

        If INI_Read_Boolean("Settings", "ExpertDisplay", False) = True Then
            cmbImageType.Visible = True
            grpBasicImageType.Visible = False
        Else
            cmbImageType.Visible = False
            grpBasicImageType.Visible = True
        End If

        If INI_Read_Boolean("Combine", "UseCombine", False) = True Then
            btn_Combine.Visible = True
            btnSaveCombine.Visible = True
        Else
            btn_Combine.Visible = False
            btnSaveCombine.Visible = False
        End If

        Mirror = INI_Read_Boolean("Settings", "DisplayMirror", True)
        Flip = INI_Read_Boolean("Settings", "DisplayFlip", False)

        SpeedLoop_FrameReady = INI_Read_Integer("SpeedLoop", "FrameReady", 4)
        SpeedLoop_Depths = INI_Read_Integer("SpeedLoop", "Depths", 2)
        SpeedLoop_Combine = INI_Read_Integer("SpeedLoop", "Combine", 3)

    End Sub
End Class
