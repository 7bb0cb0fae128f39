' Shows a full-screen view of depth-camera pictures that mirrors and drives the separate monitor
' form frm_Monitor: most buttons forward their click to that form's handler and then set the
' enabled state on both forms. Anzeige_Ausrichten lays out the picture boxes and button panel for
' landscape or portrait, and derives the scale and offsets that the MouseMove handlers use to map
' the cursor back to a depth pixel. Hovering reads frm_Monitor.depths to show a distance and, in
' profile mode, draws depth profiles through that pixel. A clipboard timer parses weight, height
' and BMI text into shared variables and can count down to opening a report, with btnReport.Tag as
' the counter and -1 meaning idle.
Imports WiimoteLib
Imports Microsoft.Kinect
Imports System.Threading
Imports BodyScanV2.Renrotor
Imports BodyScanV2.INI

Public Class frm_Vollbild

    ''' <summary>
    ''' Size of one depth frame; every index into frm_Monitor.depths is computed as x + y *
    ''' DepthWidth, so these must match that array's row layout.
    ''' </summary>
    Public DepthWidth As Integer = 512
    Public DepthHeight As Integer = 424
    Public PictureWidth As Integer = 1920
    Public PictureHight As Integer = 1080
    ''' <summary>
    ''' Read only at Load: when True, Start is disabled and Pause enabled so the buttons match a
    ''' capture that is already running.
    ''' </summary>
    Public isRunning As Boolean
    ''' <summary>
    ''' Screen pixels per depth pixel; Anzeige_Ausrichten makes both equal so the aspect ratio is
    ''' kept.
    ''' </summary>
    Dim XFactor As Single
    Dim YFactor As Single
    ''' <summary>
    ''' Centring margins in depth-pixel units, subtracted when a mouse position is mapped to a depth
    ''' pixel.
    ''' </summary>
    Dim XAdd As Integer
    Dim YAdd As Integer
    ''' <summary>
    ''' Last depth pixel under the mouse, written by both MouseMove handlers and read by
    ''' Profil_Zeigen, including from the timer.
    ''' </summary>
    Dim XPos As Integer
    Dim YPos As Integer
    ''' <summary>
    ''' Divisor that turns a depth difference into a pixel offset when profiles are plotted; loaded
    ''' at Load with a default of 8.
    ''' </summary>
    Dim ProfileSensibility As Integer
    ''' <summary>
    ''' When True, imgReal is shown beside (landscape) or below (portrait) the depth view, and the
    ''' picture area is halved.
    ''' </summary>
    Public PictureMulti As Boolean
    ''' <summary>
    ''' Cycled 0, 1, 2, 0 by btnProfile: 0 hides the profile, 1 draws it on a fresh black bitmap, 2
    ''' draws it over a copy of the current display image.
    ''' </summary>
    Public PictureProfile As Integer = 0

    ''' <summary>
    ''' Closing cancels any report countdown, drops clipboard text so it is not parsed later, and
    ''' clears the shared visibility flag that Load sets.
    ''' </summary>
    Private Sub frmVollbild_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        btnReport.Tag = -1
        Clipboard.Clear()
        frm_Vollbild_IsVisible = False
    End Sub

    Private Sub frmVollbild_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' In diet_insoles mode the Flash strip and the advanced buttons follow INI settings, Save
        ' and image type 1 are hidden, and the split view is forced on.
        If diet_insoles Then
            Dim isValue As Boolean = INI_Read_Boolean("Settings", "FullscreenShowFlash", True)
            If isValue Then
                Flash.Visible = True
            Else
                Flash.Visible = False
            End If

            isValue = INI_Read_Boolean("Settings", "AdvanceFullscreenFunctions", True)
            If isValue Then
                btnProfile.Visible = True
                lblCoordinates.Visible = True
                btnMulti.Visible = True
            Else
                btnProfile.Visible = False
                lblCoordinates.Visible = False
                btnMulti.Visible = False
            End If

            btnSave.Visible = False
            btnImageType1.Visible = False
            ' btnMulti_Click toggles, so the guard makes sure the split view ends up on instead of
            ' switching an active split view off.
            If Not PictureMulti Then btnMulti_Click(sender, e)
        Else
            Flash.Visible = False
        End If

        frm_Vollbild_IsVisible = True

        ProfileSensibility = INI_Read_Integer("Display", "ProfileSensibility", 8)

        If isRunning Then
            btnStart.Enabled = False
            btnPause.Enabled = True

        End If
    End Sub
    ''' <summary>
    ''' Every repaint reloads the movie; Flash_Laden returns early when the setting is off or the
    ''' control is hidden.
    ''' </summary>
    Private Sub frm_Vollbild_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Flash_Laden()
    End Sub
    Private Sub frm_Vollbild_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize and SizeChanged both run the layout; this handler also empties the clipboard.
        Clipboard.Clear()
        Anzeige_Ausrichten()

    End Sub
    Private Sub imgDisplay_MouseDown(sender As Object, e As MouseEventArgs) Handles imgDisplay.MouseDown
        ' With the button panel hidden, any mouse press on the picture closes the form.
        If Not grpFunctions.Visible Then Close()
    End Sub
    ''' <summary>
    ''' Places controls for landscape (a 100-wide panel on the right, buttons stacked vertically) or
    ''' portrait (a 100-high panel at the bottom, buttons in a row), then computes the uniform scale
    ''' and centring offsets used to map mouse positions.
    ''' </summary>
    Private Sub Anzeige_Ausrichten()

        Dim iFlash As Integer
        Dim bFlash As Boolean = INI_Read_Boolean("Settings", "FullscreenShowFlash", True)
        ' The 400-pixel Flash strip exists only in landscape. In portrait, Flash is hidden and
        ' iFlash is 0.
        If bFlash Then iFlash = 400 Else iFlash = 0

        ' A square form takes the portrait branch.
        If Me.Width > Me.Height Then
            If diet_insoles Then
                Dim isValue As Boolean = INI_Read_Boolean("Settings", "FullscreenShowFlash", True)
                If isValue Then
                    Flash.Visible = True
                Else
                    Flash.Visible = False
                End If

            Else
                Flash.Visible = False
                iFlash = 0
            End If

            If iFlash > 0 Then
                Flash.Left = 1
                Flash.Top = 1
                Flash.Width = Me.Width - grpFunctions.Width - 20
                Flash.Height = iFlash
            End If


            grpFunctions.Width = 100
            grpFunctions.Height = Me.Height
            grpFunctions.Top = 1
            grpFunctions.Left = Me.Width - grpFunctions.Width - 20

            ' Without split view, imgDisplay and imgProfile get identical bounds so the profile
            ' overlay lies exactly over the depth picture.
            If Not PictureMulti Then
                imgDisplay.Top = iFlash
                imgDisplay.Left = 1
                imgDisplay.Height = Me.Height - 20 - iFlash
                imgDisplay.Width = Me.Width - grpFunctions.Width - 20
                imgProfile.Top = iFlash
                imgProfile.Left = 1
                imgProfile.Height = Me.Height - 20 - iFlash
                imgProfile.Width = Me.Width - grpFunctions.Width - 20
            Else
                ' In split view the area left of the panel is halved: imgDisplay and imgProfile
                ' share the left half, and imgReal takes the right half at the same size.
                imgDisplay.Top = iFlash
                imgDisplay.Left = 1
                imgDisplay.Height = Me.Height - 20 - iFlash
                imgDisplay.Width = (Me.Width - grpFunctions.Width - 20) / 2
                imgProfile.Top = iFlash
                imgProfile.Left = 1
                imgProfile.Height = Me.Height - 20 - iFlash
                imgProfile.Width = (Me.Width - grpFunctions.Width - 20) / 2
                imgReal.Top = iFlash
                imgReal.Left = imgDisplay.Width
                imgReal.Height = imgDisplay.Height
                imgReal.Width = imgDisplay.Width
            End If
            ' Placed bottom-up: Cancel two heights above the panel bottom, then Pause, Start and
            ' Save each 1.2 of their heights above the one before, all centred horizontally.
            btnAbbrechen.Top = grpFunctions.Height - btnAbbrechen.Height * 2
            btnAbbrechen.Left = grpFunctions.Width / 2 - btnAbbrechen.Width / 2
            btnPause.Top = btnAbbrechen.Top - btnPause.Height * 1.2
            btnPause.Left = grpFunctions.Width / 2 - btnPause.Width / 2
            btnStart.Top = btnPause.Top - btnStart.Height * 1.2
            btnStart.Left = grpFunctions.Width / 2 - btnStart.Width / 2
            btnSave.Top = btnStart.Top - btnSave.Height * 1.2
            btnSave.Left = grpFunctions.Width / 2 - btnSave.Width / 2
            btnImageType1.Left = btnAbbrechen.Left
            ' Top-down stack at multiples of each button's own height (0.2, 1.2, 2.2, …), leaving
            ' 0.2-height gaps; the step to 4.3 adds an extra gap before btnProfile.
            btnImageType1.Top = btnImageType1.Height * 0.2
            btnImageType2.Left = btnAbbrechen.Left
            btnImageType2.Top = btnImageType2.Height * 1.2
            btnImageType3.Left = btnAbbrechen.Left
            btnImageType3.Top = btnImageType3.Height * 2.2
            btnImageType4.Left = btnAbbrechen.Left
            btnImageType4.Top = btnImageType4.Height * 3.2
            btnProfile.Left = btnAbbrechen.Left
            btnProfile.Top = btnProfile.Height * 4.3
            btnMulti.Left = btnAbbrechen.Left
            btnMulti.Top = btnMulti.Height * 5.3
            lblCoordinates.Left = btnAbbrechen.Left
            lblCoordinates.Top = btnImageType4.Height * 6.3
            btnReport.Left = btnAbbrechen.Left
            btnReport.Top = btnReport.Height * 7.3
            ' grpVideo spans from the top of Start to the bottom of Pause.
            grpVideo.Top = btnStart.Top
            grpVideo.Left = 3
            grpVideo.Height = btnPause.Top + btnPause.Height - grpVideo.Top

        Else
            Flash.Visible = False
            iFlash = 0

            grpFunctions.Left = 1
            grpFunctions.Height = 100
            grpFunctions.Width = Me.Width - 20
            grpFunctions.Top = Me.Height - grpFunctions.Height - 20


            If Not PictureMulti Then
                imgDisplay.Top = iFlash
                imgDisplay.Width = Me.Width
                imgDisplay.Height = Me.Height - grpFunctions.Height
                imgProfile.Top = iFlash
                imgProfile.Left = 1
                imgProfile.Width = Me.Width
                imgProfile.Height = Me.Height - grpFunctions.Height
            Else
                imgDisplay.Top = iFlash
                imgDisplay.Width = Me.Width
                ' Split view in portrait halves the height instead, with imgReal placed directly
                ' below imgProfile.
                imgDisplay.Height = (Me.Height - grpFunctions.Height) / 2
                imgProfile.Top = iFlash
                imgProfile.Left = 1
                imgProfile.Width = Me.Width
                imgProfile.Height = (Me.Height - grpFunctions.Height) / 2
                imgReal.Top = imgProfile.Height
                imgReal.Left = 1
                imgReal.Height = imgProfile.Height
                imgReal.Width = imgProfile.Width
            End If

            ' Right to left along the bottom panel, each 1.2 widths left of the previous one,
            ' centred vertically.
            btnAbbrechen.Left = grpFunctions.Width - btnAbbrechen.Width * 1.2
            btnAbbrechen.Top = grpFunctions.Height / 2 - btnAbbrechen.Height / 2
            btnPause.Left = btnAbbrechen.Left - btnPause.Width * 1.2
            btnPause.Top = grpFunctions.Height / 2 - btnPause.Height / 2
            btnStart.Left = btnPause.Left - btnStart.Width * 1.2
            btnStart.Top = grpFunctions.Height / 2 - btnStart.Height / 2
            btnSave.Left = btnStart.Left - btnSave.Width * 1.2
            btnSave.Top = grpFunctions.Height / 2 - btnSave.Height / 2
            btnImageType1.Top = btnAbbrechen.Top
            btnImageType1.Left = btnImageType1.Width * 0.2
            btnImageType2.Top = btnAbbrechen.Top
            btnImageType2.Left = btnImageType2.Width * 1.2
            btnImageType3.Top = btnAbbrechen.Top
            btnImageType3.Left = btnImageType3.Width * 2.2
            btnImageType4.Top = btnAbbrechen.Top
            btnImageType4.Left = btnImageType4.Width * 3.2
            btnProfile.Top = btnAbbrechen.Top
            btnProfile.Left = btnProfile.Width * 4.3
            btnMulti.Top = btnAbbrechen.Top
            btnMulti.Left = btnProfile.Width * 5.3
            lblCoordinates.Top = btnAbbrechen.Top
            lblCoordinates.Left = btnImageType4.Width * 6.3
            btnReport.Top = btnAbbrechen.Top
            btnReport.Left = btnReport.Width * 7.3

            grpVideo.Top = btnStart.Top
            grpVideo.Left = 3
            grpVideo.Height = btnPause.Top + btnPause.Height - grpVideo.Top

        End If
        ' The smaller factor is used for both axes so the whole frame fits, and the spare space on
        ' the other axis becomes a centring offset in depth pixels. Example: a 1000×424 box gives
        ' XFactor 1000/512 ≈ 1.95 and YFactor 1.0, so both become 1.0, YAdd 0 and XAdd (1000/1 −
        ' 512)/2 = 244.
        XFactor = 1 / DepthWidth * imgDisplay.Width
        YFactor = 1 / DepthHeight * imgDisplay.Height

        If XFactor < YFactor Then
            YFactor = XFactor
            XAdd = 0
            YAdd = CInt((imgDisplay.Height / YFactor - DepthHeight) / 2)
        Else
            XFactor = YFactor
            YAdd = 0
            XAdd = CInt((imgDisplay.Width / XFactor - DepthWidth) / 2)
        End If

    End Sub
    ''' <summary>
    ''' Setting Tag to -1 cancels a pending report countdown; afterwards the buttons on both forms
    ''' are set for a running capture.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        btnReport.Tag = -1

        frm_Monitor.btnStart_Click(sender, e)
        btnStart.Enabled = False
        btnPause.Enabled = True

        frm_Monitor.btnRecord.Enabled = True
        frm_Monitor.btnPause.Enabled = True
        frm_Monitor.btnStart.Enabled = False
        frm_Monitor.btnSave.Enabled = True


    End Sub
    ''' <summary>
    ''' After pausing, a positive AutoReStart value (seconds) starts TimerRestart, and its tick
    ''' restarts capture only while Start is still enabled.
    ''' </summary>
    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        btnReport.Tag = -1

        frm_Monitor.btnPause_Click(sender, e)

        btnStart.Enabled = True
        btnPause.Enabled = False

        frm_Monitor.btnPause.Enabled = False
        frm_Monitor.btnStart.Enabled = True
        frm_Monitor.btnSave.Enabled = False

        ' Auto Re-Start
        Dim iReStart As Integer = INI_Read_Integer("Settings", "AutoReStart", 0)
        If iReStart > 0 Then
            TimerRestart.Interval = iReStart * 1000
            TimerRestart.Start()
        End If

    End Sub
    Private Sub btnAbbrechen_Click(sender As Object, e As EventArgs) Handles btnAbbrechen.Click
        ' In diet_insoles mode, closing needs a fixed code typed into an input box; any other
        ' input keeps the form open.
        If diet_insoles Then
            Dim sValue As String
            sValue = InputBox("Please input Code", "Renrotor Systems")
            If Trim(sValue) <> "0000" Then
                Exit Sub
            End If
        End If
        ' The current image is handed back to the monitor's picture box before this form closes.
        frm_Monitor.imgDisplay.Image = imgDisplay.Image
        Me.Close()
    End Sub
    Private Sub btnImageType1_Click(sender As Object, e As EventArgs) Handles btnImageType1.Click
        btnReport.Tag = -1

        frm_Monitor.btnImageType1_Click(sender, e)
        ' Image type 1 also copies the monitor's LivePicture here and pumps messages so the new
        ' frame shows at once; types 2 to 4 only forward the click.
        imgDisplay.Image = frm_Monitor.LivePicture
        imgDisplay.Invalidate()
        Application.DoEvents()
    End Sub
    Private Sub btnImageType2_Click(sender As Object, e As EventArgs) Handles btnImageType2.Click
        btnReport.Tag = -1

        frm_Monitor.btnImageType2_Click(sender, e)
    End Sub
    Private Sub btnImageType3_Click(sender As Object, e As EventArgs) Handles btnImageType3.Click
        btnReport.Tag = -1

        frm_Monitor.btnImageType3_Click(sender, e)
    End Sub
    Private Sub btnImageType4_Click(sender As Object, e As EventArgs) Handles btnImageType4.Click
        btnReport.Tag = -1

        frm_Monitor.btnImageType4_Click(sender, e)
    End Sub
    Private Sub frm_Vollbild_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

        Anzeige_Ausrichten()

    End Sub
    Private Sub imgDisplay_Click(sender As Object, e As EventArgs) Handles imgDisplay.Click

        ' Clicking the picture toggles capture, depending on which of Start or Pause is enabled;
        ' disabled in diet_insoles mode.
        If diet_insoles Then Exit Sub
        If btnStart.Enabled Then
            btnStart_Click(sender, e)
        Else
            btnPause_Click(sender, e)
        End If
    End Sub
    Private Sub imgDisplay_MouseMove(sender As Object, e As MouseEventArgs) Handles imgDisplay.MouseMove
        ' Maps the mouse to a depth pixel with the values from Anzeige_Ausrichten; with XFactor 1
        ' and XAdd 244, e.X = 500 gives column 256.
        XPos = CInt(e.X / XFactor - XAdd)
        YPos = CInt(e.Y / YFactor - YAdd)
        ' Column 0 is excluded while row 0 is allowed; the Try drops any error from reading the
        ' depth array and leaves the label as it was.
        If XPos > 0 And YPos < DepthHeight And YPos >= 0 And XPos < DepthWidth Then
            Try
                If frm_Monitor.depths(XPos + YPos * DepthWidth) > 0 Then
                    ' Depth values are divided by 10 and labelled cm, so 1234 shows as 123.4 cm.
                    lblCoordinates.Text = (frm_Monitor.depths(XPos + YPos * DepthWidth) / 10).ToString("0.0") & " cm"
                Else
                    lblCoordinates.Text = ""
                End If
            Catch

            End Try
        Else
            lblCoordinates.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Draws white crosshair lines through XPos, YPos, plots each column's depth relative to the
    ''' pointed pixel in cyan around the horizontal line and each row's in red around the vertical
    ''' line, then puts the bitmap in imgProfile.
    ''' </summary>
    Private Sub Profil_Zeigen()
        If InProfile Then Exit Sub
        Dim tmpBitmap As New Bitmap(DepthWidth, DepthHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        If PictureProfile = 2 Then
            ' In mode 2 the drawing goes onto a copy of the shown image, so the lines overlay the
            ' camera picture.
            tmpBitmap = New Bitmap(imgDisplay.Image)
        End If
        ' An out-of-range position returns without changing imgProfile.
        If XPos > DepthWidth - 1 Or XPos < 1 Or YPos > DepthHeight - 1 Or YPos < 0 Then Exit Sub
        ' Lines are drawn only when the pointed depth lies strictly between the monitor's
        ' TopicalDistanceMin and TopicalDistanceMax; otherwise the bitmap is shown without them.
        If frm_Monitor.depths(XPos + YPos * DepthWidth) > frm_Monitor.TopicalDistanceMin And frm_Monitor.depths(XPos + YPos * DepthWidth) < frm_Monitor.TopicalDistanceMax Then
            Try
                'Horizontal
                For x As Integer = 1 To DepthWidth - 1
                    tmpBitmap.SetPixel(x, YPos, Color.White)
                    Dim lRaw As Integer = frm_Monitor.depths(x + YPos * DepthWidth)
                    If lRaw > 0 Then
                        ' Offset is the pointed depth minus this column's depth, divided by
                        ' ProfileSensibility. With 1500 and 1420 at sensibility 8, that is 80/8 =
                        ' 10, so cyan is drawn 10 rows below YPos. Nearer points plot lower.
                        Dim lValue As Integer = frm_Monitor.depths(XPos + YPos * DepthWidth) - lRaw
                        ' Assigning the Double back to Integer rounds half to even: a difference
                        ' of 12 at sensibility 8 gives 1.5, which becomes 2, while 20 gives 2.5,
                        ' which also becomes 2.
                        lValue = lValue * (1 / ProfileSensibility)
                        ' Both cyan pixels must fit inside the bitmap; offsets that would leave it
                        ' are skipped, not clamped.
                        If YPos + lValue > 0 And YPos + lValue + 1 < DepthHeight Then
                            tmpBitmap.SetPixel(x, YPos + lValue, Color.Cyan)
                            tmpBitmap.SetPixel(x, YPos + lValue + 1, Color.Cyan)
                        End If
                    End If

                Next
                'Vertikal
                For y As Integer = 1 To DepthHeight - 1
                    tmpBitmap.SetPixel(XPos, y, Color.White)
                    Dim lRaw As Integer = frm_Monitor.depths(XPos + y * DepthWidth)
                    If lRaw > 0 Then
                        ' The same offset rule moves the red curve sideways from XPos, so rows
                        ' nearer than the pointed pixel plot to its right.
                        Dim lValue As Integer = frm_Monitor.depths(XPos + YPos * DepthWidth) - lRaw
                        lValue = lValue * (1 / ProfileSensibility)
                        If XPos + lValue > 0 And XPos + 1 + lValue < DepthWidth Then
                            tmpBitmap.SetPixel(XPos + lValue, y, Color.Red)
                            tmpBitmap.SetPixel(XPos + 1 + lValue, y, Color.Red)
                        End If
                    End If
                Next


            Catch ex As Exception

            End Try
        End If
        ' Lines drawn before any exception are still shown, because the bitmap is assigned after
        ' the Catch.
        imgProfile.Image = tmpBitmap
        InProfile = False
    End Sub
    Private Sub imgProfile_Click(sender As Object, e As EventArgs) Handles imgProfile.Click
        If diet_insoles Then Exit Sub
        If btnStart.Enabled Then
            btnStart_Click(sender, e)
        Else
            btnPause_Click(sender, e)
        End If
    End Sub
    Private Sub imgProfile_MouseMove(sender As Object, e As MouseEventArgs) Handles imgProfile.MouseMove
        XPos = CInt(e.X / XFactor - XAdd)
        YPos = CInt(e.Y / YFactor - YAdd)
        If XPos > 0 And YPos < DepthHeight And YPos >= 0 And XPos < DepthWidth Then
            Try
                If frm_Monitor.depths(XPos + YPos * DepthWidth) > 0 Then
                    lblCoordinates.Text = (frm_Monitor.depths(XPos + YPos * DepthWidth) / 10).ToString("0.0") & " cm"

                    ' When the monitor is not capturing, hovering redraws the profile directly;
                    ' during capture the timer does it.
                    If Not frm_Monitor.isRunning Then Profil_Zeigen()
                Else
                    lblCoordinates.Text = ""
                End If
            Catch

            End Try
        Else
            lblCoordinates.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Each click moves to the next profile mode and sets the button colour; the redraw timer runs
    ''' only in modes 1 and 2.
    ''' </summary>
    Private Sub btnProfile_Click(sender As Object, e As EventArgs) Handles btnProfile.Click
        btnReport.Tag = -1

        '0 Nur Kamera Bild
        '1 Schwarzer Hintergrund
        '2 Kamera Hintergrund


        If PictureProfile = 0 Then
            PictureProfile = 1
            imgProfile.Visible = True
            btnProfile.BackColor = Color.GreenYellow
            timer.Enabled = True
        ElseIf PictureProfile = 1 Then
            PictureProfile = 2
            imgProfile.Visible = True
            btnProfile.BackColor = Color.Green
            timer.Enabled = True
        ElseIf PictureProfile = 2 Then
            PictureProfile = 0
            imgProfile.Visible = False
            btnProfile.BackColor = Color.Gainsboro
            timer.Enabled = False
        Else
        End If
    End Sub
    ''' <summary>
    ''' Toggles split view and lays out again at once; imgReal gets the monitor's LivePicture as it
    ''' is at the moment of switching.
    ''' </summary>
    Private Sub btnMulti_Click(sender As Object, e As EventArgs) Handles btnMulti.Click
        btnReport.Tag = -1

        If Not PictureMulti Then
            PictureMulti = True
            imgReal.Visible = True
            imgReal.Image = frm_Monitor.LivePicture
            Anzeige_Ausrichten()
            btnMulti.BackColor = Color.GreenYellow
        Else
            PictureMulti = False
            imgReal.Visible = False
            Anzeige_Ausrichten()
            btnMulti.BackColor = Color.Gainsboro
        End If
    End Sub
    Public Sub Monitor_Profile_Zeigen()

    End Sub


    ''' <summary>
    ''' While a profile mode is on and the monitor is capturing, each tick redraws the profile at
    ''' the last mouse position.
    ''' </summary>
    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        If PictureProfile > 0 Then
            If frm_Monitor.isRunning Then Profil_Zeigen()
        End If
    End Sub

    ''' <summary>
    ''' Profil_Zeigen returns at once while this is True and sets it False when it finishes.
    ''' </summary>
    Private InProfile As Boolean

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        btnReport.Tag = -1
        frm_Monitor.btnRecord_Click(sender, e)
    End Sub

    Private Sub imgReal_Click(sender As Object, e As EventArgs) Handles imgReal.Click
        If diet_insoles Then Exit Sub
        If btnStart.Enabled Then
            btnStart_Click(sender, e)
        Else
            btnPause_Click(sender, e)
        End If

    End Sub

    Private Sub TimerRestart_Disposed(sender As Object, e As EventArgs) Handles TimerRestart.Disposed

    End Sub

    Private Sub TimerRestart_Tick(sender As Object, e As EventArgs) Handles TimerRestart.Tick
        ' Only a paused state restarts; once Start is disabled, further ticks do nothing.
        If btnStart.Enabled Then btnStart_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Each tick first advances the report countdown, then looks for BMI text on the clipboard.
    ''' </summary>
    Private Sub TimerClipboard_Tick(sender As Object, e As EventArgs) Handles TimerClipboard.Tick
        Dim s As String
        Dim smassKG As String
        Dim smassM As String
        Dim smassBMI As String
        Dim lPos As Integer

        ' Reporttimer
        If btnReport.Tag >= 0 And Trim(btnReport.Tag) <> "" Then
            btnReport.Tag = Val(btnReport.Tag) - 1
            btnReport.Text = "Report" & vbCrLf & "(" & Trim(btnReport.Tag) & ")"
            ' Example: a Tag of 3 shows (2), then (1), and the report opens on the third tick; a
            ' Tag of 0 opens it on the first.
            If btnReport.Tag <= 0 Then
                btnReport.Text = "Report"
                btnReport.Tag = -1
                btnReport_Click(sender, e)
            End If
        End If

        ' Clipboard
        If Clipboard.ContainsText Then
            s = Clipboard.GetText
            ' Expects text shaped like "82.5kg|1.80m|25.46BMI", with two '|' separators and BMI
            ' not at position 0; other text is left alone. That text yields kg "82.5", m "1.80"
            ' and BMI "25.5".
            If s.IndexOf("BMI") > 0 And s.Split("|"c).Length > 2 Then
                ' Clearing first keeps the same text from being parsed again on the next tick.
                Clipboard.Clear()
                ' The units are removed with plain Replace, so any other "m" or "kg" anywhere in
                ' the text is removed too.
                s = s.Replace("BMI", "")
                s = s.Replace("m", "")
                s = s.Replace("kg", "")
                lPos = s.IndexOf("|")
                ' Weight is the text before the first '|' and height the text before the second;
                ' the remainder goes through Val, which takes the leading number with '.' as the
                ' decimal point.
                smassKG = Trim(s.Substring(0, lPos))
                s = Trim(s.Substring(lPos + 1, s.Length - lPos - 1))
                lPos = s.IndexOf("|")
                smassM = Trim(s.Substring(0, lPos))
                s = Trim(s.Substring(lPos + 1, s.Length - lPos - 1))
                smassBMI = Format(Val(s), "0.0")

                ' Daten einlesen
                diet_bmi = smassBMI
                diet_height = smassM
                diet_kg = smassKG

                ' The label shows the three parsed values joined with '~'.
                lblClipboard.Text = smassKG & "~" & smassM & "~" & smassBMI

                ' Automatisch Prüfen
                Dim iPrint As Integer = INI_Read_Integer("Settings", "BMIReportAuto", -1)
                ' A BMIReportAuto below 0 (the default -1) stops here; any other value becomes the
                ' countdown in TimerClipboard ticks.
                If iPrint < 0 Then
                    Exit Sub
                Else
                    btnReport.Tag = iPrint.ToString
                    btnReport.Text = "Report" & vbCrLf & "(" & Trim(btnReport.Tag) & ")"
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Cancels any countdown, shows frm_FlashReport modally, and reloads the Flash movie after the
    ''' dialog closes.
    ''' </summary>
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        btnReport.Text = "Report"
        btnReport.Tag = -1
        frm_FlashReport.ShowDialog()
        Flash_Laden()

    End Sub

    ''' <summary>
    ''' Loads and plays a movie from the startup folder, choosing the BMI or CI file by
    ''' FullscreenBMIFlash; if the chosen file is missing, Movie keeps the CI path and Play is not
    ''' called.
    ''' </summary>
    Private Sub Flash_Laden()

        Dim bValue As Boolean = INI_Read_Boolean("Settings", "FullscreenShowFlash", True)
        If Not bValue Then Exit Sub
        If Flash.Visible = False Then Exit Sub
        Flash.Movie = Application.StartupPath & "\flashCI.swf"

        Dim bFlash As Boolean = INI_Read_Boolean("Settings", "FullscreenBMIFlash", False)
        Dim sDateiName As String
        If bFlash Then
            sDateiName = Application.StartupPath & "\flashBMI.swf"
        Else
            sDateiName = Application.StartupPath & "\flashCI.swf"
        End If
        If IO.File.Exists(sDateiName) Then
            Flash.Movie = sDateiName
            Flash.Play()
        End If


    End Sub

    Private Sub sbVideo_Scroll(sender As Object, e As EventArgs) Handles sbVideo.Scroll
        ' The monitor's bar is set to the inverse: with Maximum 100, a value of 30 here sets 70
        ' there; in mode 0 image type 1 is reloaded so the frame follows the bar.
        frm_Monitor.sbVideo.Value = sbVideo.Maximum - sbVideo.Value
        If frm_Monitor.mode = 0 Then btnImageType1_Click(sender, e)
    End Sub

    Private Sub btnAverage_Click(sender As Object, e As EventArgs) Handles btnAverage.Click
        frm_Monitor.btnAverage_Click(sender, e)
    End Sub

    Private Sub btnMin_Click(sender As Object, e As EventArgs) Handles btnMin.Click
        frm_Monitor.btnMin_Click(sender, e)
    End Sub

    Private Sub btnMax_Click(sender As Object, e As EventArgs) Handles btnMax.Click
        frm_Monitor.btnMax_Click(sender, e)
    End Sub

    Private Sub ImageHD_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Flips the check state of the monitor form's ImageHD; this form's own ImageHD is not changed
    ''' here.
    ''' </summary>
    Private Sub ImageHD_Click(sender As Object, e As EventArgs) Handles ImageHD.Click
        If Not frm_Monitor.ImageHD.Checked Then
            frm_Monitor.ImageHD.Checked = True
        Else
            frm_Monitor.ImageHD.Checked = False
        End If

    End Sub
End Class
