' Handles the picture side of the monitor form: exporting depth data to an .r3d file, keeping the
' main group centred, switching view modes and converting images between WPF and GDI+ types. The
' live picture, side camera and podo camera modes each lay a picture box over grpMeasure's bounds,
' and they exclude one another. Checking one mode unchecks the others, which runs their handlers
' to hide their pictures, stop the shared Timer and clear TouchlessCam's camera. A timer tick
' colours a status box by whether the nui sensor is available.
Imports Microsoft.Kinect

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    Structure Record_Structure
        Public depths() As Short
    End Structure



    ''' <summary>
    ''' Asks for a target file, starting in the ExportPath setting and filtering on .r3d. Cancelling
    ''' returns before anything is written.
    ''' </summary>
    Private Sub btnSaveCombine_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveCombine.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim mySWFileName As String
        Dim mySaveFileDialog As SaveFileDialog = New SaveFileDialog
        mySaveFileDialog.InitialDirectory = INI.INI_Read_String("Settings", "ExportPath", "")
        mySaveFileDialog.Filter = "Renrotor 3d (*.r3d)|*.r3d|All files (*.*)|*.*"
        mySaveFileDialog.FilterIndex = 1
        If mySaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        mySWFileName = mySaveFileDialog.FileName

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Passes the form's depths and both distance limits to Renrotor.CompareSave, with the
        ' limits scaled by ten, so a minimum of 50 is passed as 500. pbStatus is passed along with
        ' them.
        Renrotor.CompareSave(depths, TopicalDistanceMin * 10, TopicalDistanceMax * 10, mySWFileName, pbStatus)
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub frm_Monitor_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Centres grpMain, leaving 20 pixels of width and 40 of height for the frame. A 1020-wide
        ' form with an 800-wide group gives Left = (1020-20-800)/2 = 100. The Double quotient is
        ' rounded on assignment, so 100.5 becomes 100.
        grpMain.Left = (Me.Width - 20 - grpMain.Width) / 2
        grpMain.Top = (Me.Height - 40 - grpMain.Height) / 2

    End Sub


    Private Sub chkLivePicture_CheckedChanged(sender As Object, e As EventArgs) Handles chkLivePicture.CheckedChanged
        ' Unchecking the other modes first runs their handlers, so their pictures are hidden
        ' before this one is laid over grpMeasure and shown.
        If chkLivePicture.Checked = True Then
            If chkBalanceBoard.Checked = True Then chkBalanceBoard.Checked = False
            If chkMeasurement.Checked = True Then chkMeasurement.Checked = False
            If chkSideCam.Checked = True Then chkSideCam.Checked = False
            If chkPodoCam.Checked = True Then chkPodoCam.Checked = False
            picLivePicture.Left = grpMeasure.Left
            picLivePicture.Top = grpMeasure.Top
            picLivePicture.Height = grpMeasure.Height
            picLivePicture.Width = grpMeasure.Width
            If isRunning = False Then Call NotRunningDisplay()
            picLivePicture.Visible = True

        Else
            picLivePicture.Visible = False

        End If


    End Sub

    Function Depths_Correct(Field() As Short) As Boolean

        Return True
    End Function


    ''' <summary>
    ''' Crops a region 1304 wide and 1080 high that starts 308 pixels in. On a 1920-wide source this
    ''' trims 308 pixels from each side, since 308 + 1304 + 308 = 1920.
    ''' </summary>
    Function ChangePictureSize(ByVal bm_source As Bitmap) As Image
        Dim rec As System.Drawing.Rectangle
        rec.X = 308
        rec.Y = 0
        rec.Width = 1304
        rec.Height = 1080

        Return Renrotor.GetPicturePart(bm_source, rec)

    End Function

    ''' <summary>
    ''' Goes through an in-memory BMP encoding to turn a WPF bitmap into a GDI+ Bitmap. The stream
    ''' stays open for the bitmap's life, as GDI+ needs.
    ''' </summary>
    Private Function ConvertWriteableBitmapToBitmap(ByVal writeBmp As System.Windows.Media.Imaging.WriteableBitmap) As Bitmap
        Dim bmp As Bitmap
        Dim outStream As New System.IO.MemoryStream()
        Dim enc As Windows.Media.Imaging.BitmapEncoder = New Windows.Media.Imaging.BmpBitmapEncoder()
        enc.Frames.Add(System.Windows.Media.Imaging.BitmapFrame.Create(writeBmp))
        enc.Save(outStream)
        bmp = New Bitmap(outStream)
        Return bmp
    End Function


    ''' <summary>
    ''' Uses the same in-memory BMP round trip as ConvertWriteableBitmapToBitmap, here for a
    ''' BitmapImage source.
    ''' </summary>
    Public Function ConvertBitmapImageToBitmap(ByVal BitmapImage As System.Windows.Media.Imaging.BitmapImage) As Bitmap
        Dim bmp As Bitmap
        ' The stream stays open for the bitmap's life, as GDI+ needs.
        Dim outStream As New System.IO.MemoryStream()
        Dim enc As Windows.Media.Imaging.BitmapEncoder = New Windows.Media.Imaging.BmpBitmapEncoder()
        enc.Frames.Add(System.Windows.Media.Imaging.BitmapFrame.Create(BitmapImage))
        enc.Save(outStream)
        bmp = New Bitmap(outStream)
        Return bmp
    End Function

    Public Function ConvertWriteableBitmapToBitmapImage(ByVal wbm As System.Windows.Media.Imaging.WriteableBitmap) As System.Windows.Media.Imaging.BitmapImage
        Dim bImg As New System.Windows.Media.Imaging.BitmapImage()
        Using stream As New System.IO.MemoryStream()
            Dim encoder As New System.Windows.Media.Imaging.PngBitmapEncoder()
            encoder.Frames.Add(System.Windows.Media.Imaging.BitmapFrame.Create(wbm))
            encoder.Save(stream)
            bImg.BeginInit()

            ' OnLoad makes EndInit read the whole stream, so the image still works after Using
            ' disposes the stream.
            bImg.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad
            bImg.StreamSource = stream

            bImg.EndInit()
            ' Freezing makes the image read-only, so it can be used from other threads.
            bImg.Freeze()
        End Using

        Return bImg
    End Function


    ''' <summary>
    ''' The framework's ImageConverter serializes the image into its encoded bytes.
    ''' </summary>
    Public Function ConvertImageToByte(ByVal img As Image) As Byte()
        Dim imgc As New ImageConverter
        Return DirectCast(imgc.ConvertTo(img, GetType(Byte())), Byte())
    End Function

    Private Sub picLeftUp_Click(sender As Object, e As EventArgs) Handles picLeftUp.Click

    End Sub

    Public Sub ImageHD_CheckedChanged(sender As Object, e As EventArgs) Handles ImageHD.CheckedChanged
        ' Turning HD on switches measurement off, while turning it off leaves measurement as it
        ' is.
        If ImageHD.Checked = True Then
            chkMeasurement.Checked = False
        End If

    End Sub

    Private Sub TimerSensorAvailible_Tick(sender As System.Object, e As System.EventArgs) Handles TimerSensorAvailible.Tick

        ' Until nui is set, ticks do nothing and the status box keeps its current colour.
        If IsNothing(nui) Then
            Exit Sub
        End If

        ' Green while the sensor reports it is available and red otherwise, refreshed on each
        ' tick.
        If nui.IsAvailable = True Then
            picSensorStatus.BackColor = Color.DarkGreen
        Else
            picSensorStatus.BackColor = Color.Red
        End If

    End Sub

    Private Sub chkSideCam_CheckedChanged(sender As Object, e As EventArgs) Handles chkSideCam.CheckedChanged
        If chkSideCam.Checked = True Then
            ' These unchecks must run before Timer is enabled. The podo handler they trigger
            ' disables Timer and clears the camera, which would otherwise undo this setup.
            If chkBalanceBoard.Checked = True Then chkBalanceBoard.Checked = False
            If chkMeasurement.Checked = True Then chkMeasurement.Checked = False
            If chkPodoCam.Checked = True Then chkPodoCam.Checked = False
            If chkLivePicture.Checked = True Then chkLivePicture.Checked = False

            picSideCam.Left = grpMeasure.Left
            picSideCam.Top = grpMeasure.Top
            picSideCam.Height = grpMeasure.Height
            picSideCam.Width = grpMeasure.Width
            If isRunning = False Then Call NotRunningDisplay()

            Timer.Enabled = True
            picSideCam.Visible = True

            ' Selects the side camera, then reads its capture size from the Cam section, passing
            ' 480 and 640 as the defaults.
            TouchlessCam.CurrentCamera = CameraSideCam
            TouchlessCam.CurrentCamera.CaptureHeight = INI.INI_Read_Integer("Cam", "Height", 480)
            TouchlessCam.CurrentCamera.CaptureWidth = INI.INI_Read_Integer("Cam", "Width", 640)
        Else
            ' Also runs when another mode unchecks this box, which stops the timer and releases
            ' the camera.
            picSideCam.Visible = False
            Timer.Enabled = False
            TouchlessCam.CurrentCamera = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the side camera handler for the podo camera, in the same order: the other modes are
    ''' unchecked before Timer is enabled and the camera is chosen.
    ''' </summary>
    Private Sub chkPodoCam_CheckedChanged(sender As Object, e As EventArgs) Handles chkPodoCam.CheckedChanged
        If chkPodoCam.Checked = True Then
            If chkBalanceBoard.Checked = True Then chkBalanceBoard.Checked = False
            If chkMeasurement.Checked = True Then chkMeasurement.Checked = False
            If chkSideCam.Checked = True Then chkSideCam.Checked = False
            If chkLivePicture.Checked = True Then chkLivePicture.Checked = False

            picPodoCam.Left = grpMeasure.Left
            picPodoCam.Top = grpMeasure.Top
            picPodoCam.Height = grpMeasure.Height
            picPodoCam.Width = grpMeasure.Width
            If isRunning = False Then Call NotRunningDisplay()

            picPodoCam.Visible = True
            Timer.Enabled = True
            TouchlessCam.CurrentCamera = CameraPodoCam
            TouchlessCam.CurrentCamera.CaptureHeight = INI.INI_Read_Integer("Cam", "Height", 480)
            TouchlessCam.CurrentCamera.CaptureWidth = INI.INI_Read_Integer("Cam", "Width", 640)

        Else
            picPodoCam.Visible = False
            Timer.Enabled = False
            TouchlessCam.CurrentCamera = Nothing
        End If
    End Sub

    Private Sub trkMinDistance_Scroll(sender As Object, e As EventArgs) Handles trkMinDistance.Scroll

    End Sub
End Class
