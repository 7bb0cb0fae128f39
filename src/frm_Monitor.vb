' Declares the fields of the monitor form: the designer's controls, plus shared state for Kinect
' depth, color and body frames, recorded video frames, balance-board baselines and two webcams
' handled through TouchlessLib. Field initializers run in declaration order and before the
' constructor body. By the time InitializeComponent assigns the WithEvents control fields, the
' depth buffers, the live bitmap, a second form and the camera manager already exist. The size
' fields must therefore stay above the arrays and bitmap built from them. Dispose releases the
' designer's component container and then the base form.
Imports WiimoteLib
Imports Microsoft.Kinect
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports TouchlessLib


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The class's field initializers have already run when this body starts, so buffers such as
    ''' LivePicture exist before InitializeComponent creates and wires the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' components stays Nothing when the designer added no components, hence the check
            ' before disposing it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to each control; InitializeComponent assigns these
    ''' fields, and assigning a different control later moves the handlers to it.
    ''' </summary>
    Friend WithEvents btnImageType4 As System.Windows.Forms.Button
    Friend WithEvents btnImageType3 As System.Windows.Forms.Button
    Friend WithEvents btnImageType2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents chkBalanceBoard As System.Windows.Forms.CheckBox
    Friend WithEvents cog_vertikal As System.Windows.Forms.Label
    Friend WithEvents cog_horizental As System.Windows.Forms.Label
    Friend WithEvents Set0 As System.Windows.Forms.Button
    Friend WithEvents pb_cog_ver As System.Windows.Forms.PictureBox
    Friend WithEvents pb_cog_hor As System.Windows.Forms.PictureBox
    Friend WithEvents lblBBBR As System.Windows.Forms.Label
    Friend WithEvents lblBBTR As System.Windows.Forms.Label
    Friend WithEvents lblBBBL As System.Windows.Forms.Label
    Friend WithEvents lblBBTotal As System.Windows.Forms.Label
    Friend WithEvents lblBBTL As System.Windows.Forms.Label
    Friend WithEvents TabBalanceBoard As System.Windows.Forms.TabControl
    Friend WithEvents TabGrp1 As System.Windows.Forms.TabPage
    Friend WithEvents TabGrp2 As System.Windows.Forms.TabPage
    Friend WithEvents TabGrp3 As System.Windows.Forms.TabPage
    Friend WithEvents picCOG As System.Windows.Forms.PictureBox
    Friend WithEvents Set0_Reset As System.Windows.Forms.Button
    Friend WithEvents btnVideo As System.Windows.Forms.Button
    Friend WithEvents grpVideo As System.Windows.Forms.GroupBox
    Friend WithEvents btnLive As System.Windows.Forms.Button
    Friend WithEvents btnVideoStop As System.Windows.Forms.Button
    Friend WithEvents btnVideoStart As System.Windows.Forms.Button
    Friend WithEvents btnAverage As System.Windows.Forms.Button
    Friend WithEvents btnMax As System.Windows.Forms.Button
    Friend WithEvents btnMin As System.Windows.Forms.Button
    Friend WithEvents btnVideoLoad As System.Windows.Forms.Button
    Friend WithEvents btnVideoSave As System.Windows.Forms.Button
    Friend WithEvents sbVideo As System.Windows.Forms.TrackBar
    Friend WithEvents cutHigh As System.Windows.Forms.Button
    Friend WithEvents cutLow As System.Windows.Forms.Button
    Friend WithEvents chkSetPoint As System.Windows.Forms.CheckBox
    Friend WithEvents chkLINE As System.Windows.Forms.CheckBox
    Friend WithEvents btnSaveCombine As System.Windows.Forms.Button
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    Friend WithEvents picLivePicture As System.Windows.Forms.PictureBox
    Friend WithEvents chkLivePicture As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_Recording As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageHD As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can update the controls
    ''' directly.
    ''' </summary>
    Friend WithEvents TimerSensorAvailible As System.Windows.Forms.Timer
    Friend WithEvents picSensorStatus As System.Windows.Forms.PictureBox
    Friend WithEvents chkPodoCam As System.Windows.Forms.CheckBox
    Friend WithEvents chkSideCam As System.Windows.Forms.CheckBox
    Friend WithEvents picPodoCam As System.Windows.Forms.PictureBox
    Friend WithEvents picSideCam As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' As a Const, any test on this flag is fixed at compile time.
    ''' </summary>
    Private Const DEVELOPE As Boolean = False

    ' *****************************************************
    ' *** Globale Variablen für den Videobetrieb ********
    ' *****************************************************
    Public DepthWidth As Integer = 512
    Public DepthHeight As Integer = 424
    ''' <summary>
    ''' 1920 by 1080 matches the Kinect v2 color frame, as 512 by 424 above matches its depth frame.
    ''' </summary>
    Public PictureWidth As Integer = 1920
    Public PictureHight As Integer = 1080

    Private bodyIndexWidth As Integer = 0
    Private bodyIndexHeight As Integer = 0
    Public bodies As Body() = Nothing

    Public displayWidth As Integer = 512
    Public displayHeight As Integer = 424

    ' *****************************************************
    ' *** Zustand Event flag ********
    ' *****************************************************

    Public InEvent As Boolean

    ' *****************************************************
    ' *** Globale Variablen für den KinetController
    ' *****************************************************
    Public nui As KinectSensor = Nothing

    ''' <summary>
    ''' The reader, mapper and frame buffers all start as Nothing and must be assigned before use.
    ''' </summary>
    Public FrameReader As MultiSourceFrameReader = Nothing
    Private coordinateMapper As CoordinateMapper = Nothing
    Public rawDepthPixelData() As UInt16 = Nothing
    Public bodyIndexFrameData() As Byte = Nothing
    Private colorPoints As ColorSpacePoint() = Nothing
    Private bodyBitmap As WriteableBitmap = Nothing
    Private BackgroundWriteableBitmap As WriteableBitmap = Nothing
    Public colorFrameData As Byte() = Nothing

    ''' <summary>
    ''' VB's / yields a Double, so for Bgr32 (32 + 7) / 8 = 4.875 floors to 4 bytes per pixel; the
    ''' +7 rounds any partial byte up.
    ''' </summary>
    Private ReadOnly bytesPerPixel As Integer = _
      CInt(Math.Floor((PixelFormats.Bgr32.BitsPerPixel + 7) / 8))
    ' *****************************************************
    ' *** Globale Variablen für Bildbearbeitung
    ' *****************************************************

    Public depths(DepthWidth * DepthHeight) As Short
    ''' <summary>
    ''' VB array bounds are upper indices, so depths above and this array each have 512 * 424 + 1 =
    ''' 217089 slots; here each slot holds a Short array that stays Nothing until filled.
    ''' </summary>
    Public VideoDepths(DepthWidth * DepthHeight)() As Short

    Private displayPixels() As Byte = Nothing
    Private BackgroundDisplayPixels() As Byte = Nothing
    Private BackgroundBitmap As Bitmap = Nothing

    ' *****************************************************
    ' *** Globale Variablen für die Trackbar- Regelungen
    ' *****************************************************

    Public HD4zu3 As Boolean = True

    ''' <summary>
    ''' Sized like depths, 217089 elements, all zero at start.
    ''' </summary>
    Public DummyDepths(DepthWidth * DepthHeight) As Short 'Min Send 1
    Public mode As Integer

    ''' <summary>
    ''' Declared with Dim, so these positions are private to the form, and all start at zero.
    ''' </summary>
    Dim XPos, YPos, XPos1, YPos1, XPos2, YPos2, XPos3, YPos3, XPos4, YPos4 As Integer
    Dim trkXAddValue, trkYAddValue As Integer

    ' *****************************************************
    ' *** Globale Variablen für den Wiimote
    ' *****************************************************

    Public isRunning As Boolean 'Global - Zeigt an das eine Messung gerade läuft

    ' *****************************************************
    ' *** Globale Variablen für den Wii - Balance Board
    ' *****************************************************

    Public BBConnected As Boolean

    ' *****************************************************
    ' *** Globale Variablen für die Ausgabe der Fehler im ImageType
    ' *****************************************************

    Public TopicalDistanceMin As Integer = 0
    ''' <summary>
    ''' Both limits start at zero, like TopicalDistanceMin above.
    ''' </summary>
    Public TopicalDistanceMax As Integer = 0

    ' *****************************************************
    ' *** Globale Variablen für die Palpation
    ' *****************************************************

    Dim TaraLeftUp As Double = 0
    ''' <summary>
    ''' Like TaraLeftUp above, these tare values start at zero.
    ''' </summary>
    Dim TaraRightup As Double = 0
    Dim TaraLeftDown As Double = 0
    Dim TaraRightDown As Double = 0

    ' *****************************************************
    ' *** Globale Variablen für das Balance Board
    ' *****************************************************

    Public LivePicture As New Bitmap(PictureWidth, PictureHight)
    ''' <summary>
    ''' A new frm_Vollbild is built with every frm_Monitor instance, and LivePicture above gets a
    ''' 1920 by 1080 bitmap, both before the constructor runs.
    ''' </summary>
    Private frmVollBild As New frm_Vollbild

    ''' <summary>
    ''' These baselines start at zero, as does the total in TT0.
    ''' </summary>
    Public TL0 As Single = 0
    Public TR0 As Single = 0
    Public BL0 As Single = 0
    Public BR0 As Single = 0
    Public TT0 As Single = 0 ' Gesamtgewicht bei Reset

    ''' <summary>
    ''' The counters start at zero, and VideoPicture is Nothing, so it must be sized before any
    ''' frame is stored in it.
    ''' </summary>
    Private VideoMaxFrames As Integer
    Private VideoTopicalFrame As Integer
    Private VideoFrameRate As Integer
    Private VideoPicture() As Bitmap

    ''' <summary>
    ''' The frame descriptions stay Nothing until assigned, so any size taken from them is
    ''' unavailable before that.
    ''' </summary>
    Private colorFrameDescription As FrameDescription = Nothing
    Private depthFrameDescription As FrameDescription = Nothing
    Private bodyIndexFrameDescription As FrameDescription = Nothing
    Private bodyFrameDescriptian As FrameDescription = Nothing

    ''' <summary>
    ''' The TouchlessMgr is created with the form, while both Camera fields stay Nothing until
    ''' assigned, so code using them must check first.
    ''' </summary>
    Public TouchlessCam As New TouchlessMgr
    Public CameraPodoCam As Camera = Nothing
    Public CameraSideCam As Camera = Nothing

End Class
