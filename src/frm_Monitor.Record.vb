' Builds the monitor form's record and live views from the depth array depths, limited by
' TopicalDistanceMin and TopicalDistanceMax, and loads session settings from a text file beside
' the executable. AustauschDatei_Laden fills the client labels and sets the licence software type,
' the load-measurement flag and the software key from that file. btnRecord_Click pauses capture
' and deletes any earlier PLYViewer.ply. It then calls RecordFunction_Array, which packs each
' depth into the three bytes of a 24-bit bitmap and opens a modal frm_Record with that image, the
' live and camera pictures and the depth data. LayerDisplay draws depths in one of three colour
' styles and can highlight the nearest surface band. The three image methods return at once when
' depths is Nothing.
Imports System.DirectoryServices
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Kinect
Imports Microsoft.VisualBasic.MyServices.Internal
Imports TouchlessLib
Imports System.Drawing.Imaging

Imports BodyScanV2.Hardlock
Imports BodyScanV2.INI
Imports BodyScanV2.Renrotor

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads up to eight lines from BodyScanX.txt in a fixed order: room number, client name,
    ''' client, licence key, record number, path, user name and an encoded line. Any line the file
    ''' lacks stays an empty string.
    ''' </summary>
    Private Sub AustauschDatei_Laden()
        Dim Datei As String
        Dim Clientname As String
        Dim AKSHardlockLicenceKey As String
        Dim RecordNumber As String
        Dim Client As String
        Dim Raumnummer As String
        Dim Weg As String
        Dim Nutzername As String
        Dim FileContents As String

        Dim UnixTimestamp As Long
        Dim UnixTimestampDifferenz As Long

        Datei = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) + "\BodyScanX.txt"
        Clientname = ""
        Raumnummer = ""
        Client = ""
        AKSHardlockLicenceKey = ""
        RecordNumber = ""
        Weg = ""
        Nutzername = ""
        FileContents = ""

        If System.IO.File.Exists(Datei) Then
            Dim intFile As Integer
            ' FreeFile supplies an unused file number, so this read does not collide with other
            ' files opened through the VB file functions.
            intFile = FreeFile()
            FileOpen(intFile, Datei, OpenMode.Input)
            If Not EOF(intFile) Then Raumnummer = LineInput(intFile)
            If Not EOF(intFile) Then Clientname = LineInput(intFile)
            If Not EOF(intFile) Then Client = LineInput(intFile)
            If Not EOF(intFile) Then AKSHardlockLicenceKey = LineInput(intFile)
            If Not EOF(intFile) Then RecordNumber = LineInput(intFile)
            If Not EOF(intFile) Then Weg = LineInput(intFile)
            If Not EOF(intFile) Then Nutzername = LineInput(intFile)
            If Not EOF(intFile) Then FileContents = LineInput(intFile)
            ' FileClose with no argument closes every file opened with FileOpen, not only intFile.
            FileClose()
        Else
            ' When the file is missing, its full path appears in the client label in place of the
            ' room number.
            Raumnummer = Datei
        End If

        lblClient.Text = Raumnummer & " " & Clientname & " " & Client
        lblClientNumber.Text = AKSHardlockLicenceKey
        lblRecordsetNumber.Text = RecordNumber
        lblPath.Text = Weg
        ' This appends to the existing group caption, so each further call adds the user name
        ' again.
        grpClientinformation.Text += " " + Nutzername

        ' Cleared first so that only a name ending in "load" below leaves the flag set, whatever
        ' an earlier call stored.
        Renrotor.bas_Function.load_measurement = False

        ' The user name is matched after trimming and lowercasing, so " FootScanLoad " selects
        ' FootScan with loading. Any other value, including an empty one, selects OEM.
        Select Case LCase(Trim(Nutzername))
            Case "bodyscan"
                AKSHardlock.Licence.SoftwareType = TypeOfSoftware.BodyScan
            Case "bodyscanload"
                AKSHardlock.Licence.SoftwareType = TypeOfSoftware.BodyScan
                Renrotor.bas_Function.load_measurement = True

            Case "footscan"
                AKSHardlock.Licence.SoftwareType = TypeOfSoftware.FootScan
            Case "footscanload"
                AKSHardlock.Licence.SoftwareType = TypeOfSoftware.FootScan
                Renrotor.bas_Function.load_measurement = True

            Case "foamscan"
                AKSHardlock.Licence.SoftwareType = TypeOfSoftware.FoamScan
            Case "foamscanload"
                AKSHardlock.Licence.SoftwareType = TypeOfSoftware.FoamScan
                Renrotor.bas_Function.load_measurement = True

            Case Else
                AKSHardlock.Licence.SoftwareType = TypeOfSoftware.OEM
        End Select


        ' The software key is only written when the eighth line has text. Otherwise it keeps its
        ' previous value.
        If Not FileContents.Trim() = "" Then
            UnixTimestamp = bas_Function.DecodeString(FileContents, "DECODE_KEY_PLACEHOLDER")
            UnixTimestampDifferenz = 0
            ' Timer gives seconds since midnight as a Double, and the Long assignment rounds the
            ' difference. For example, a decoded 36000 against a Timer of 36005.3 gives 5, which
            ' is within the 10-second window, so the key is set True. A difference of 12 sets it
            ' False.
            UnixTimestampDifferenz = Math.Abs(Microsoft.VisualBasic.DateAndTime.Timer - UnixTimestamp)
            If UnixTimestampDifferenz > 10 Then
                AKSHardlock.Licence.SoftwareKey = False
            Else
                AKSHardlock.Licence.SoftwareKey = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Captures the current depth frame into a 24-bit bitmap through LockBits and shows it in a new
    ''' frm_Record dialog. The method blocks until that dialog is closed.
    ''' </summary>
    Private Sub RecordFunction_Array()
        Dim RecordImage As Bitmap
        Dim DataLockerX As System.Drawing.Imaging.BitmapData
        Dim cntByteX As Integer
        Dim ptr As IntPtr
        Dim rectX As Rectangle
        Dim rgbValuesX As Byte()
        Dim pRowX As Integer
        Dim Distance As Int32

        Dim BYTEabove As Int32
        Dim BYTEmiddle As Int32
        Dim BYTEunder As Int32

        Dim X As Integer
        Dim Y As Integer

        Dim RecordForm As frm_Record

        If IsNothing(depths) Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The depth data and range limits are set both through the type name frm_Record and on the
        ' new instance, so each receives the same values.
        frm_Record.depthsCopy = depths
        frm_Record.MaxDistance = TopicalDistanceMax
        frm_Record.MinDistance = TopicalDistanceMin

        RecordForm = New frm_Record

        RecordForm.depthsCopy = depths
        RecordForm.MaxDistance = TopicalDistanceMax
        RecordForm.MinDistance = TopicalDistanceMin

        RecordImage = New Bitmap(DepthWidth, DepthHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        rectX = New Rectangle(0, 0, RecordImage.Width, RecordImage.Height)
        DataLockerX = RecordImage.LockBits(rectX, System.Drawing.Imaging.ImageLockMode.ReadWrite, RecordImage.PixelFormat)

        ptr = DataLockerX.Scan0
        cntByteX = (Math.Abs(DataLockerX.Stride) * RecordImage.Height)
        ' The buffer spans Stride times Height bytes, which covers the whole locked bitmap
        ' including any row padding.
        ReDim rgbValuesX(cntByteX - 1)

        'Copy the RGB values into the array.
        Marshal.Copy(ptr, rgbValuesX, 0, cntByteX)

        For y = 0 To RecordImage.Height - 1
            For x = 0 To RecordImage.Width - 1
                ' Scaling by 100 before the range test means limits and depth are compared in the
                ' same units. Values outside the range, or negative, become 0 and are stored as
                ' black.
                Distance = depths(x + y * DepthWidth) * 100

                If Distance > (TopicalDistanceMax * 100) Then
                    Distance = 0
                End If
                If Distance < (TopicalDistanceMin * 100) Then
                    Distance = 0
                End If
                If Distance < 0 Then
                    Distance = 0
                End If

                ' Spreads Distance * 100 over three bytes. For depth 1500: 150000 Mod 256 = 240,
                ' then the integer division 150000 \ 256 gives 585, so middle = 73 and above = 2.
                BYTEunder = Distance Mod 256
                Distance = Distance \ 256
                BYTEmiddle = Distance Mod 256
                Distance = Distance \ 256
                ' The top byte keeps only the value modulo 100.
                BYTEabove = Distance Mod 100

                pRowX = (y * RecordImage.Width + x) * 3
                ' In 24bpp memory the byte order is blue, green, red, so the top part goes into
                ' blue and the lowest part into red.
                rgbValuesX(pRowX) = BYTEabove
                rgbValuesX(pRowX + 1) = BYTEmiddle
                rgbValuesX(pRowX + 2) = BYTEunder

            Next
        Next

        ' Writing the buffer back before UnlockBits is what puts the encoded pixels into
        ' RecordImage.
        Marshal.Copy(rgbValuesX, 0, ptr, cntByteX)
        RecordImage.UnlockBits(DataLockerX)

        RecordForm.imgTopical.Image = RecordImage
        RecordForm.imgColor.Image = LivePicture
        RecordForm.imgDisplay.Image = imgDisplay.Image

        If chkPodoCam.Visible = True Then
            ' Each visible camera checkbox makes that camera current and applies the Cam width and
            ' height from the INI, defaulting to 640 by 480, before one still image is taken.
            TouchlessCam.CurrentCamera = CameraPodoCam
            TouchlessCam.CurrentCamera.CaptureHeight = INI_Read_Integer("Cam", "Height", 480)
            TouchlessCam.CurrentCamera.CaptureWidth = INI_Read_Integer("Cam", "Width", 640)

            If Not TouchlessCam.CurrentCamera Is Nothing Then
                RecordForm.imgPodoCam.Image = CameraPodoCam.GetCurrentImage()
                If chkLINE.Checked = True Then
                    ' With chkLINE ticked, the guide line is drawn onto the grabbed camera image
                    ' that the dialog will show.
                    Renrotor.bas_Function.PictureDrawLine(RecordForm.imgPodoCam.Image)
                End If
            End If
        End If

        If chkSideCam.Visible = True Then
            TouchlessCam.CurrentCamera = CameraSideCam
            TouchlessCam.CurrentCamera.CaptureHeight = INI_Read_Integer("Cam", "Height", 480)
            TouchlessCam.CurrentCamera.CaptureWidth = INI_Read_Integer("Cam", "Width", 640)

            If Not TouchlessCam.CurrentCamera Is Nothing Then
                RecordForm.imgSideCam.Image = CameraSideCam.GetCurrentImage()
                If chkLINE.Checked = True Then
                    Renrotor.bas_Function.PictureDrawLine(RecordForm.imgSideCam.Image)
                End If
            End If
        End If

        RecordForm.imgAnzeige.Image = imgDisplay.Image
        RecordForm.DisplayPicture = 2

        ' The dialog is modal, so the wait cursor stays until the user closes it. Dispose then
        ' releases the form.
        RecordForm.ShowDialog()
        RecordForm.Dispose()

        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Renders the depth frame as grey pixels through SetPixel and shows it in a frm_Record dialog,
    ''' together with the live picture.
    ''' </summary>
    Private Sub RecordFunction_SetPixel()
        Dim RecordImage As Bitmap
        Dim Value As Integer

        Dim RecordForm As frm_Record

        Dim x As Integer
        Dim y As Integer

        If IsNothing(depths) Then Exit Sub

        Cursor.Current = Cursors.WaitCursor


        frm_Record.depthsCopy = depths
        frm_Record.MaxDistance = TopicalDistanceMax
        frm_Record.MinDistance = TopicalDistanceMin

        RecordForm = New frm_Record

        RecordForm.depthsCopy = depths
        RecordForm.MaxDistance = TopicalDistanceMax
        RecordForm.MinDistance = TopicalDistanceMin

        RecordImage = New Bitmap(DepthWidth, DepthHeight)

        x = 0
        y = 0
        Value = 0

        For x = 0 To RecordImage.Width - 1 Step 1
            For y = 0 To RecordImage.Height - 1 Step 1
                ' Copies each depth into the dialog's depthsCopy at the same index, x plus y times
                ' DepthWidth.
                RecordForm.depthsCopy(x + y * DepthWidth) = depths(x + y * DepthWidth)
                If depths(x + y * DepthWidth) > TopicalDistanceMax Or depths(x + y * DepthWidth) < TopicalDistanceMin Then
                    Value = 0
                Else
                    ' A depth in range gives a grey level of (depth × 10) Mod 255. For example,
                    ' depth 30 gives 300 Mod 255 = 45. Depths outside the range give black.
                    Value = 1.0 * ((depths(x + y * DepthWidth) * 10) Mod 255)
                End If

                If Value < 0 Then Value = 0


                RecordImage.SetPixel(x, y, Color.FromArgb(Value, Value, Value))
            Next y
        Next x

        RecordForm.imgAnzeige.Image = RecordImage
        RecordForm.imgColor.Image = LivePicture

        RecordForm.ShowDialog()
        RecordForm.Dispose()

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Pauses capture first so the frame being recorded stays fixed while the dialog is open.
    ''' </summary>
    Public Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click

        Dim PLYFilename As String
        btnPause_Click(sender, e)

        PLYFilename = INI_Read_String("PLYSettings", "PLYViewerPath", "")

        ' Falls back to the application folder when the INI has no PLYViewerPath or that folder
        ' does not exist.
        If System.IO.Directory.Exists(PLYFilename) = False Then

            PLYFilename = Application.StartupPath

        End If

        PLYFilename = PLYFilename + "\PLYViewer.ply"

        If System.IO.File.Exists(PLYFilename) = True Then

            ' Removes the previous PLYViewer.ply before a new recording is made.
            Kill(PLYFilename)

        End If

        RecordFunction_Array()

        ' Capture restarts after the dialog closes unless the AutoMeasureStart setting is False.
        ' It defaults to True.
        If INI_Read_Boolean("Settings", "AutoMeasureStart", True) = True Then
            btnStart_Click(sender, e)
        End If


    End Sub


    ''' <summary>
    ''' Colours the depth frame by Style (0 grey, 1 byte-split, 2 rainbow) and optionally clears
    ''' background outside the distance range. When trkHighLight is above zero, it overlays depths
    ''' close to the nearest surface. The result goes to the full-screen form when that is visible,
    ''' and to imgDisplay otherwise.
    ''' </summary>
    Private Sub LayerDisplay(ByVal TerminateBackground As Boolean, ByVal Style As Integer)
        Dim RecordImage As Bitmap
        Dim DataLocker As System.Drawing.Imaging.BitmapData
        Dim CntByte As Integer
        Dim ptr As IntPtr

        Dim Color As System.Drawing.Color
        Dim Differenz As Integer

        Dim r As System.Drawing.Rectangle
        Dim RGB As Byte()

        Dim Distance As Double

        Dim Pixelindex As Integer
        Dim Minimum As Integer

        Dim blue As Integer
        Dim green As Integer
        Dim red As Integer

        Dim LineIndex As Integer
        Dim ColumnIndex As Integer
        Dim RowIndex As Integer

        Dim Highlight As Integer

        If IsNothing(depths) Then Exit Sub

        RecordImage = New Bitmap(DepthWidth, DepthHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        r = New Rectangle(0, 0, RecordImage.Width, RecordImage.Height)
        DataLocker = RecordImage.LockBits(r, System.Drawing.Imaging.ImageLockMode.ReadWrite, RecordImage.PixelFormat)

        Highlight = trkHighLight.Value

        ptr = DataLocker.Scan0
        CntByte = (Math.Abs(DataLocker.Stride) * RecordImage.Height)
        ReDim RGB(CntByte - 1)

        Marshal.Copy(ptr, RGB, 0, CntByte)

        ' Minimum starts at 10000 and becomes the smallest nonzero depth after background
        ' clearing. The highlight pass uses it as its base.
        Minimum = 10000
        red = 0
        green = 0
        blue = 0

        For RowIndex = 0 To RecordImage.Height - 1 Step 1
            For ColumnIndex = 0 To RecordImage.Width - 1 Step 1

                Distance = depths(ColumnIndex + RowIndex * DepthWidth)
                Distance = Int(Distance)

                If TerminateBackground = True Then
                    If Distance > TopicalDistanceMax Then
                        Distance = 0
                    End If
                    If Distance < TopicalDistanceMin Then
                        Distance = 0
                    End If
                End If

                If Distance < 0 Then
                    Distance = 0
                End If

                If Distance < Minimum And Distance <> 0 Then
                    Minimum = Distance
                End If

                Select Case Style
                    Case 0
                        ' Mod binds more loosely than the multiplication, so this is (12.75 ×
                        ' depth) Mod 255. For example, depth 12 gives 153.
                        Distance = 1.275 * (Distance * 10.0) Mod 255.0

                        blue = Distance
                        green = Distance
                        red = Distance
                    Case 1
                        ' For depth 100: red = 1000 Mod 256 = 232. Distance then becomes 3.90625,
                        ' green = 39.0625 rounded to 39, and Distance becomes about 0.1526, so
                        ' blue = 1.526 Mod 100, rounded to 2.
                        red = (Distance * 10.0) Mod 256

                        Distance = Distance * 10.0 / 256.0

                        green = (Distance * 10.0) Mod 256

                        Distance = Distance * 10.0 / 256.0

                        blue = (Distance * 10.0) Mod 100

                        If green > 255 Then
                            green = 255
                        End If
                    Case 2
                        ' Only nonzero depths are coloured. The value passed is the offset from
                        ' TopicalDistanceMin together with the width of the range.
                        If Distance > 0 Then

                            Distance -= TopicalDistanceMin
                            Differenz = TopicalDistanceMax - TopicalDistanceMin

                            Color = bas_Function.MapRainbowColor(Distance, Differenz, 0)

                            red = Color.R
                            green = Color.G
                            blue = Color.B

                        Else
                            Distance = 0
                            red = 0
                            green = 0
                            blue = 0
                        End If
                End Select

                ' Bytes are written blue first because 24bpp bitmaps store pixels as blue, green,
                ' red.
                Pixelindex = (RowIndex * RecordImage.Width + ColumnIndex) * 3
                RGB(Pixelindex) = blue
                RGB(Pixelindex + 1) = green
                RGB(Pixelindex + 2) = red

            Next
        Next

        If Highlight > 0 Then
            For LineIndex = 0 To RecordImage.Height - 1
                For ColumnIndex = 0 To RecordImage.Width - 1
                    ' Highlights pixels whose raw depth is positive and less than Minimum plus the
                    ' trackbar value. It reads depths directly, not the background-cleared value.
                    If depths(ColumnIndex + LineIndex * DepthWidth) < (Minimum + Highlight) And depths(ColumnIndex + LineIndex * DepthWidth) > 0 Then

                        ' The highlight keeps the style-0 brightness but sets blue to zero, giving
                        ' equal red and green.
                        Distance = 1.275 * (depths(ColumnIndex + LineIndex * DepthWidth) * 10) Mod 255.0

                        blue = 0
                        green = Distance
                        red = Distance

                        Pixelindex = (LineIndex * RecordImage.Width + ColumnIndex) * 3
                        RGB(Pixelindex) = blue
                        RGB(Pixelindex + 1) = green
                        RGB(Pixelindex + 2) = red
                    End If
                Next
            Next
        End If

        Marshal.Copy(RGB, 0, ptr, CntByte)

        RecordImage.UnlockBits(DataLocker)

        If chkLINE.Checked = True Then
            Renrotor.bas_Function.PictureDrawLine(RecordImage)
        End If

        ' When full-screen is active, the live picture is also copied there if PictureMulti is
        ' set. Otherwise only the form's own imgDisplay is updated.
        If Renrotor.bas_Function.frm_Vollbild_IsVisible = True Then

            frmVollBild.imgDisplay.Image = RecordImage
            frmVollBild.imgDisplay.Invalidate()

            If frmVollBild.PictureMulti = True Then
                frmVollBild.imgReal.Image = LivePicture
            End If
        Else
            imgDisplay.Image = RecordImage
            imgDisplay.Invalidate()
        End If

    End Sub


End Class
