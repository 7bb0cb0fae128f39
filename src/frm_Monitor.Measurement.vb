' Runs a periodic refresh from a timer and handles the measurement controls of the monitor form.
' On each tick it pulls frames from the side and podo cameras, turns balance-board sensor readings
' into a centre-of-gravity display, and reads depth values at a cursor and at four draggable
' marker points. The marker mouse handlers turn screen positions into row-major indices into the
' shared depths array that the tick reads, and chkSet0 captures those same indices as tare
' offsets. Other handlers switch modes and the timer, store display offsets and distance ranges in
' the INI file, and load a saved depth recording with its two images.
#Region "Imports"

Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Timers
Imports Microsoft.Kinect
Imports System.Media
Imports BodyScanV2.Renrotor.bas_Function
Imports BodyScanV2.INI.bas_INI_Function

#End Region

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form


#Region "Timer"

    ''' <summary>
    ''' Camera frames refresh only while isRunning. The balance-board block also needs BBConnected.
    ''' The measurement block runs whenever its checkbox is set and reads whatever the depths array
    ''' currently holds, even when the stream is stopped.
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        If isRunning Then
            If chkSideCam.Checked Then
                If Not CameraSideCam Is Nothing Then
                    picSideCam.Image = CameraSideCam.GetCurrentImage()
                    If chkLINE.Checked Then
                        PictureDrawLine(picSideCam.Image)
                    End If
                    picSideCam.Invalidate()
                End If
            End If

            If chkPodoCam.Checked Then
                If Not CameraPodoCam Is Nothing Then
                    picPodoCam.Image = CameraPodoCam.GetCurrentImage()
                    If chkLINE.Checked Then
                        PictureDrawLine(picPodoCam.Image)
                    End If
                    picPodoCam.Invalidate()
                End If
            End If
        End If

        'Balance Board
        If chkBalanceBoard.Checked Then
            If BBConnected = True And isRunning = True Then
                Dim TL, TR, BL, BR, xL, yT, xpix, ypix As Double
                Dim weight, x_COG, y_COG As Integer

                ' Each label shows a sensor reading minus its stored zero offset, with one decimal
                ' place.
                lblBBTL.Text = (ws.BalanceBoardState.SensorValuesKg.TopLeft - TL0).ToString("0.0")
                lblBBTR.Text = (ws.BalanceBoardState.SensorValuesKg.TopRight - TR0).ToString("0.0")
                lblBBBL.Text = (ws.BalanceBoardState.SensorValuesKg.BottomLeft - BL0).ToString("0.0")
                lblBBBR.Text = (ws.BalanceBoardState.SensorValuesKg.BottomRight - BR0).ToString("0.0")
                lblBBTotal.Text = (ws.BalanceBoardState.WeightKg - TT0).ToString("0.0")

                TL = 0
                TR = 0
                BL = 0
                BR = 0
                xL = 0
                yT = 0
                ' The four variables are reused as side sums, not corners: TL is the left total,
                ' TR the right total, BL the bottom total and BR the top total.
                TL = (ws.BalanceBoardState.SensorValuesKg.TopLeft - TL0) + (ws.BalanceBoardState.SensorValuesKg.BottomLeft - BL0) 'links gesamt
                TR = (ws.BalanceBoardState.SensorValuesKg.BottomRight - BR0) + (ws.BalanceBoardState.SensorValuesKg.TopRight - TR0) 'rechts gesamt

                BL = (ws.BalanceBoardState.SensorValuesKg.BottomLeft - BL0) + (ws.BalanceBoardState.SensorValuesKg.BottomRight - BR0) 'unten gesamt
                BR = (ws.BalanceBoardState.SensorValuesKg.TopLeft - TL0) + (ws.BalanceBoardState.SensorValuesKg.TopRight - TR0)   'oben gesamt

                ' xpix is the right side's share of the total in percent, shifted so that a
                ' balanced stance gives 0; for example left 30 kg and right 20 kg give 100/50*20 =
                ' 40, then -10, a shift to the left. ypix does the same with the bottom share, so
                ' positive means more weight on the bottom sensors.
                xpix = 100 / (TL + TR) * TR           'jetz rechnen wir den X_COG    only 100%
                ypix = 100 / (BL + BR) * BL
                xpix = xpix - 50
                ypix = ypix - 50

                ' Below 3 kg total both offsets are forced to 0, which also replaces any result of
                ' dividing by a near-empty board.
                If (ws.BalanceBoardState.WeightKg) < 3 Then
                    xpix = 0
                    ypix = 0
                End If

                cog_horizental.Text = xpix.ToString("0.0")
                cog_vertikal.Text = ypix.ToString("0.0")

                ' Each percent of offset adds 1/30 of TabGrp2's size to the bar. For example, with
                ' a width of 600 and xpix -10 the bar is 200 wide and starts at 300-200 = 100, so
                ' negative offsets grow blue bars leftwards from the centre and positive ones grow
                ' green bars rightwards.
                weight = 30
                If xpix <= 0 Then
                    pb_cog_hor.BackColor = Color.Blue
                    pb_cog_hor.Width = ((TabGrp2.Width / weight) * (-xpix))
                    pb_cog_hor.Left = (TabGrp2.Width / 2) - (pb_cog_hor.Width)
                Else
                    pb_cog_hor.BackColor = Color.Green
                    pb_cog_hor.Left = TabGrp2.Width / 2
                    pb_cog_hor.Width = (TabGrp2.Width / weight) * (xpix)
                End If
                ' Vertical bar uses the same rule: negative (top-heavy) grows upwards from the
                ' middle in blue, positive grows downwards in green.
                If ypix <= 0 Then
                    pb_cog_ver.BackColor = Color.Blue
                    pb_cog_ver.Height = ((TabGrp2.Height / weight) * (-ypix))
                    pb_cog_ver.Top = (TabGrp2.Height / 2) - (pb_cog_ver.Height)
                Else
                    pb_cog_ver.BackColor = Color.Green
                    pb_cog_ver.Top = TabGrp2.Height / 2
                    pb_cog_ver.Height = (TabGrp2.Height / weight) * ypix
                End If

                ' The static arrays keep the last 50 plotted positions across ticks as a ring
                ' buffer. The index wraps from 50 back to 1, so slot 0 is never used and slots not
                ' yet written stay at 0.
                Static xValues(50) As Integer
                Static yValues(50) As Integer
                Static i As Object

                ' cogSensibility is a percentage, so the default 250 gives a factor of 2.5. With
                ' picCOG 200 wide and xpix -10, x_COG = 100 + 2*(-25) = 50.
                Dim Prozent As Single = 0.01 * INI_Read_Integer("BalanceBoard", "cogSensibility", 250)
                x_COG = (picCOG.Width / 2) + ((picCOG.Width / 100) * (xpix * Prozent))
                y_COG = (picCOG.Height / 2) + ((picCOG.Height / 100) * (ypix * Prozent))

                i += 1
                If i > 50 Then
                    i = 1
                End If
                xValues(i) = x_COG
                yValues(i) = y_COG

                ' The previous bitmap is disposed before the new one replaces it, so each tick
                ' releases the image it drew last time.
                If Not picCOG.Image Is Nothing Then picCOG.Image.Dispose()
                picCOG.Image = New Bitmap(picCOG.Width, picCOG.Height)
                Dim graphicimage As Graphics = Graphics.FromImage(picCOG.Image)
                graphicimage.Clear(Color.Black)

                ' Draw order is the grey trail, then the centre cross, then the current point, so
                ' the red dot stays on top. Trail dots use the point as their top-left corner,
                ' while the red dot is moved back by 10 so that it is centred.
                For X As Integer = 1 To 50
                    Dim Ellipse As Rectangle
                    Ellipse.Height = 6
                    Ellipse.Width = 6
                    Ellipse.X = xValues(X)
                    Ellipse.Y = yValues(X)
                    graphicimage.FillEllipse(Brushes.Gray, Ellipse)
                Next
                Dim VertLine As Integer = (picCOG.Width / 2)
                Dim HorLine As Integer = (picCOG.Height / 2)
                graphicimage.DrawLine(Pens.Gray, VertLine, 0, VertLine, picCOG.Height)
                graphicimage.DrawLine(Pens.Gray, 0, HorLine, picCOG.Width, HorLine)

                Dim roter_punkt As Rectangle
                roter_punkt.Height = 20
                roter_punkt.Width = 20
                roter_punkt.X = x_COG - 10
                roter_punkt.Y = y_COG - 10
                graphicimage.FillEllipse(Brushes.Red, roter_punkt)

                graphicimage.Dispose()
                picCOG.Invalidate()
            End If
        End If
        ' Depth indices are row-major, XPos + YPos*DepthWidth. Each readout has its own Try, so a
        ' bad index or an out-of-range progress value blanks only that one label.
        If chkMeasurement.Checked Then
            Try
                Dim TextDepth, TextX, TextY As String
                TextDepth = ""
                TextX = ""
                TextY = ""
                ' A negative depth leaves all three texts empty, so the label shows only the axis
                ' names.
                Dim Depth As Short = depths(XPos + (YPos * DepthWidth))
                If Not Depth < 0 Then
                    ' Pixel offsets from the image centre are scaled by (Depth-10)*0.0021, and y
                    ' is flipped so that up is positive. For example, 10 px right of centre at
                    ' depth 1010 gives 10*1000*0.0021 = 21. The results are stored in Short, so
                    ' they are rounded before being formatted.
                    Dim yValue As Short = (((DepthHeight \ 2) - YPos) * (Depth - 10) * 0.0021)
                    Dim xValue As Short = ((XPos - (DepthWidth \ 2)) * (Depth - 10) * 0.0021)
                    TextDepth = Depth.ToString("0.00")
                    TextX = xValue.ToString("0.00")
                    TextY = yValue.ToString("0.00")
                End If
                lblDepth.Text = "x: " & TextX & " - y: " & TextY & " - z: " & TextDepth
            Catch ex As Exception
                lblDepth.Text = ""
            End Try
            Try
                ' The bar spans the active distance window. A depth outside it makes the Value
                ' assignment throw, the label line is skipped, and the catch clears the label. The
                ' label shows depth minus the tare value minus the bar's Minimum.
                prbLeftUp.Maximum = TopicalDistanceMax - TopicalDistanceMin
                prbLeftUp.Value = depths(XPos1 + (YPos1 * DepthWidth)) - TopicalDistanceMin
                lblLeftUp.Text = (depths(XPos1 + (YPos1 * DepthWidth)) - TaraLeftUp - prbLeftUp.Minimum).ToString
            Catch ex As Exception
                lblLeftUp.Text = ""
            End Try
            Try
                prbRightUp.Maximum = TopicalDistanceMax - TopicalDistanceMin
                prbRightUp.Value = depths(XPos2 + (YPos2 * DepthWidth)) - TopicalDistanceMin
                lblRightUp.Text = (depths(XPos2 + (YPos2 * DepthWidth)) - TaraRightup - prbRightUp.Minimum).ToString
            Catch ex As Exception
                lblRightUp.Text = ""
            End Try
            Try
                prbLeftDown.Maximum = TopicalDistanceMax - TopicalDistanceMin
                prbLeftDown.Value = depths(XPos3 + (YPos3 * DepthWidth)) - TopicalDistanceMin
                lblLeftDown.Text = (depths(XPos3 + (YPos3 * DepthWidth)) - TaraLeftDown - prbLeftDown.Minimum).ToString
            Catch ex As Exception
                lblLeftDown.Text = ""
            End Try
            Try
                prbRightDown.Maximum = TopicalDistanceMax - TopicalDistanceMin
                prbRightDown.Value = depths(XPos4 + (YPos4 * DepthWidth)) - TopicalDistanceMin
                lblRightDown.Text = (depths(XPos4 + (YPos4 * DepthWidth)) - TaraRightDown - prbRightDown.Minimum).ToString
            Catch ex As Exception
                lblRightDown.Text = ""
            End Try
            Try
                ' The difference labels compare marker pairs: top left minus top right, bottom
                ' left minus bottom right, left top minus left bottom, and right top minus right
                ' bottom.
                lblDiffUp.Text = (depths(XPos1 + (YPos1 * DepthWidth)) - depths(XPos2 + (YPos2 * DepthWidth))).ToString
            Catch ex As Exception
                lblDiffUp.Text = ""
            End Try
            Try
                lblDiffDown.Text = (depths(XPos3 + (YPos3 * DepthWidth)) - depths(XPos4 + (YPos4 * DepthWidth))).ToString
            Catch ex As Exception
                lblDiffDown.Text = ""
            End Try
            Try
                lblDiffLeft.Text = (depths(XPos1 + (YPos1 * DepthWidth)) - depths(XPos3 + (YPos3 * DepthWidth))).ToString
            Catch ex As Exception
                lblDiffLeft.Text = ""
            End Try
            Try
                lblDiffRight.Text = (depths(XPos2 + (YPos2 * DepthWidth)) - depths(XPos4 + (YPos4 * DepthWidth))).ToString
            Catch ex As Exception
                lblDiffRight.Text = ""
            End Try
        End If
    End Sub

#End Region

#Region "Mouse events"

    ''' <summary>
    ''' e.X and e.Y are relative to the marker, so adding them to the marker's Left and Top and
    ''' subtracting half its size keeps the marker centred under the cursor while the left button
    ''' drags it. XPos1 and YPos1 are then computed from the already-moved marker, relative to
    ''' imgDisplay, and used as depth-frame pixel coordinates.
    ''' </summary>
    Private Sub picLeftUp_MouseMove(sender As Object, e As MouseEventArgs) Handles picLeftUp.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picLeftUp.Left = e.X + picLeftUp.Left - (picLeftUp.Width / 2)
            picLeftUp.Top = e.Y + picLeftUp.Top - (picLeftUp.Height / 2)
            XPos1 = e.X + picLeftUp.Left - imgDisplay.Left
            YPos1 = e.Y + picLeftUp.Top - imgDisplay.Top
        End If
    End Sub

    ''' <summary>
    ''' Same drag logic as the top-left marker, feeding XPos2 and YPos2.
    ''' </summary>
    Private Sub picRightUp_MouseMove(sender As Object, e As MouseEventArgs) Handles picRightUp.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.picRightUp.Left = e.X + picRightUp.Left - (picRightUp.Width / 2)
            Me.picRightUp.Top = e.Y + picRightUp.Top - (picRightUp.Height / 2)
            XPos2 = e.X + picRightUp.Left - imgDisplay.Left
            YPos2 = e.Y + picRightUp.Top - imgDisplay.Top
        End If
    End Sub

    ''' <summary>
    ''' Same drag logic, feeding XPos3 and YPos3.
    ''' </summary>
    Private Sub picLeftDown_MouseMove(sender As Object, e As MouseEventArgs) Handles picLeftDown.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picLeftDown.Left = e.X + picLeftDown.Left - (picLeftDown.Width / 2)
            picLeftDown.Top = e.Y + picLeftDown.Top - (picLeftDown.Height / 2)
            XPos3 = e.X + picLeftDown.Left - imgDisplay.Left
            YPos3 = e.Y + picLeftDown.Top - imgDisplay.Top
        End If
    End Sub

    Private Sub picRightDown_MouseHover(sender As Object, e As EventArgs) Handles picRightDown.MouseHover
        lblRightDown.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Same drag logic, feeding XPos4 and YPos4.
    ''' </summary>
    Private Sub picRightDown_MouseMove(sender As Object, e As MouseEventArgs) Handles picRightDown.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            picRightDown.Left = e.X + picRightDown.Left - (picRightDown.Width / 2)
            picRightDown.Top = e.Y + picRightDown.Top - (picRightDown.Height / 2)
            XPos4 = e.X + picRightDown.Left - imgDisplay.Left
            YPos4 = e.Y + picRightDown.Top - imgDisplay.Top
        End If
    End Sub

#End Region

#Region "EventHandlers"

    ''' <summary>
    ''' With ImageHD set, the box unchecks itself, which raises this handler again and runs the Else
    ''' branch. Turning measurement on unchecks the balance-board, live-picture and camera boxes, so
    ''' their own handlers run. Turning it off leaves the timer running only if the balance board
    ''' still needs it.
    ''' </summary>
    Private Sub chkMeasurement_CheckedChanged(sender As Object, e As EventArgs) Handles chkMeasurement.CheckedChanged
        If ImageHD.Checked Then
            chkMeasurement.Checked = False
        End If
        If chkMeasurement.Checked Then
            If chkBalanceBoard.Checked Then
                chkBalanceBoard.Checked = False
            End If
            If chkLivePicture.Checked Then
                chkLivePicture.Checked = False
            End If
            If chkSideCam.Checked Then
                chkSideCam.Checked = False
            End If
            If chkPodoCam.Checked Then
                chkPodoCam.Checked = False
            End If
            grpMeasure.Visible = True
            picLeftUp.Visible = True
            picRightUp.Visible = True
            picLeftDown.Visible = True
            picRightDown.Visible = True
            Timer.Enabled = True
        Else
            grpMeasure.Visible = False
            picLeftUp.Visible = False
            picRightUp.Visible = False
            picLeftDown.Visible = False
            picRightDown.Visible = False
            If Not chkBalanceBoard.Checked Then Timer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Places each marker just right of its progress bar, adding grpMeasure's offset to turn
    ''' group-relative coordinates into form coordinates.
    ''' </summary>
    Private Sub MesspunktePositionieren()
        picLeftUp.Left = (prbLeftUp.Left + prbLeftUp.Width + grpMeasure.Left)
        picLeftUp.Top = (prbLeftUp.Top + grpMeasure.Top)
        picRightUp.Left = (prbRightUp.Left + prbRightUp.Width + grpMeasure.Left)
        picRightUp.Top = (prbRightUp.Top + grpMeasure.Top)

        picLeftDown.Left = (prbLeftDown.Left + prbLeftDown.Width + grpMeasure.Left)
        picLeftDown.Top = (prbLeftDown.Top + grpMeasure.Top)
        picRightDown.Left = (prbRightDown.Left + prbRightDown.Width + grpMeasure.Left)
        picRightDown.Top = (prbRightDown.Top + grpMeasure.Top)
    End Sub


    ''' <summary>
    ''' Takes the current depth under each marker as its zero, and the tick subtracts it in the
    ''' marker labels. The values are taken only once, so moving a marker afterwards does not update
    ''' its tare. Unchecking sets all four back to 0.
    ''' </summary>
    Private Sub chkSet0_CheckedChanged(sender As Object, e As EventArgs) Handles chkSet0.CheckedChanged
        If chkSet0.Checked Then
            TaraLeftUp = depths(XPos1 + (YPos1 * DepthWidth))
            TaraRightup = depths(XPos2 + (YPos2 * DepthWidth))
            TaraLeftDown = depths(XPos3 + (YPos3 * DepthWidth))
            TaraRightDown = depths(XPos4 + (YPos4 * DepthWidth))
        Else
            TaraLeftUp = 0
            TaraRightup = 0
            TaraLeftDown = 0
            TaraRightDown = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds a DepthWidth x DepthHeight image but loops over LivePicture's size while indexing
    ''' depths with DepthWidth, so LivePicture must not be larger than the depth frame.
    ''' </summary>
    Private Sub createColorPictureSetPixel()
        If IsNothing(nui) Then
            Exit Sub
        End If
        If IsNothing(LivePicture) Then
            Exit Sub
        End If

        Dim tmp As Bitmap
        tmp = New Bitmap(DepthWidth, DepthHeight)
        Dim cX, cY, cD, pX, pY, pixX, pixY As Integer
        cX = 0
        cY = 0
        pX = trkXAddValue
        pY = trkYAddValue

        ' Each colour pixel is read from a position shifted by the trackbar offsets and clamped to
        ' the image edges. For example, with an X offset of 5, a column 3 from the right edge
        ' reads the last column.
        For cX = 0 To LivePicture.Width - 1
            For cY = 0 To LivePicture.Height - 1
                pixX = cX + pX
                pixY = cY + pY
                If pixX > (LivePicture.Width - 1) Then pixX = (LivePicture.Width - 1)
                If pixX < 0 Then pixX = 0
                If pixY > (LivePicture.Height - 1) Then pixY = (LivePicture.Height - 1)
                If pixY < 0 Then pixY = 0
                ' Depth and both thresholds are scaled by 100 before the strict comparison. Pixels
                ' outside the window are painted a near-black red, 20,0,0.
                cD = depths(cX + (cY * DepthWidth)) * 100
                If cD < MaxDistanceThreshold * 100 And cD > MinDistanceThreshold * 100 Then
                    tmp.SetPixel(cX, cY, LivePicture.GetPixel(pixX, pixY))
                Else
                    tmp.SetPixel(cX, cY, Color.FromArgb(20, 0, 0))
                End If
            Next
        Next
        ' When the full-screen form is visible it gets the masked image, and also the unmasked
        ' live picture if PictureMulti is set; otherwise the image goes to this form's imgDisplay.
        If frm_Vollbild_IsVisible Then
            frmVollBild.imgDisplay.Image = tmp
            If frmVollBild.PictureMulti Then
                frmVollBild.imgReal.Image = LivePicture
            End If
        Else
            imgDisplay.Image = tmp
        End If

    End Sub

    Private Sub createColorPicture()

    End Sub

    Private Sub TEMP_createColorPicture()
    End Sub

    ''' <summary>
    ''' Stores the vertical offset under the key AddPixY and passes it to SetPoint so that other
    ''' code using SetPoint sees the same shift.
    ''' </summary>
    Private Sub trkYAdd_ValueChanged(sender As Object, e As EventArgs) Handles trkYAdd.ValueChanged
        trkYAddValue = trkYAdd.Value
        INI_Write_String("Display", "AddPixY", trkYAddValue.ToString)
        SetPoint.YDifference = trkYAddValue
    End Sub

    ''' <summary>
    ''' Stores the horizontal offset under the key AddPicX and passes it to SetPoint.
    ''' </summary>
    Private Sub trkXAdd_ValueChanged(sender As Object, e As EventArgs) Handles trkXAdd.ValueChanged
        trkXAddValue = trkXAdd.Value
        INI_Write_String("Display", "AddPicX", trkXAddValue.ToString)
        SetPoint.XDifference = trkXAddValue
    End Sub

    ''' <summary>
    ''' Preset 1 hides the manual sliders and multiplies the INI values by 10, so the defaults 75
    ''' and 100 give a window of 750 to 1000. SetMinMaxDistance is called after both bounds are set.
    ''' </summary>
    Private Sub btnSetDistance1_CheckedChanged(sender As Object, e As EventArgs) Handles btnSetDistance1.CheckedChanged
        INI_Write_String("Distance", "DistanceDefault", "1")
        trkMinDistance.Visible = False
        trkMaxDistance.Visible = False
        TopicalDistanceMin = INI_Read_Integer("Distance", "DistanceLowSet1", 75) * 10
        TopicalDistanceMax = INI_Read_Integer("Distance", "DistanceHighSet1", 100) * 10
        SetMinMaxDistance()
    End Sub

    ''' <summary>
    ''' Preset 2 works the same way, with default INI values 75 and 150, which give 750 to 1500.
    ''' </summary>
    Private Sub btnSetDistance2_CheckedChanged(sender As Object, e As EventArgs) Handles btnSetDistance2.CheckedChanged
        INI_Write_String("Distance", "DistanceDefault", "2")
        trkMinDistance.Visible = False
        trkMaxDistance.Visible = False
        TopicalDistanceMin = INI_Read_Integer("Distance", "DistanceLowSet2", 75) * 10
        TopicalDistanceMax = INI_Read_Integer("Distance", "DistanceHighSet2", 150) * 10
        SetMinMaxDistance()
    End Sub

    ''' <summary>
    ''' The user range is read without the factor of 10, and its lower bound is raised to at least
    ''' 500, so an INI value of 300 becomes 500.
    ''' </summary>
    Private Sub btnSetDistanceUser_CheckedChanged(sender As Object, e As EventArgs) Handles btnSetDistanceUser.CheckedChanged
        INI_Write_String("Distance", "DistanceDefault", "3")
        trkMinDistance.Visible = True
        trkMaxDistance.Visible = True
        If INI_Read_Integer("Distance", "DistanceLowUser", 500) < 500 Then
            TopicalDistanceMin = 500
        Else
            TopicalDistanceMin = INI_Read_Integer("Distance", "DistanceLowUser", 500)
        End If
        TopicalDistanceMax = INI_Read_Integer("Distance", "DistanceHighUser", 1000)
        SetMinMaxDistance()
    End Sub

    ''' <summary>
    ''' Only sets the wait cursor and opens frm_Combine without waiting for it.
    ''' </summary>
    Private Sub btn_Combine_Click(sender As Object, e As EventArgs) Handles btn_Combine.Click
        Cursor.Current = Cursors.WaitCursor
        frm_Combine.Show()
    End Sub

    ''' <summary>
    ''' The full-screen scroll bar gets the mirrored value, Maximum minus Value, so a maximum of 100
    ''' and a value of 30 become 70. ShowDialog blocks until that form closes, and InEvent is
    ''' cleared before and after.
    ''' </summary>
    Private Sub btnVollbild_Click(sender As Object, e As EventArgs) Handles btnVollbild.Click
        If grpVideo.Visible Then
            frmVollBild.grpVideo.Visible = True
            frmVollBild.sbVideo.Maximum = sbVideo.Maximum
            frmVollBild.sbVideo.Value = sbVideo.Maximum - sbVideo.Value
        Else
            frmVollBild.grpVideo.Visible = False
        End If

        InEvent = False
        frmVollBild.isRunning = isRunning
        frmVollBild.imgDisplay.Image = imgDisplay.Image
        frmVollBild.ShowDialog()
        InEvent = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Both branches produce a base path without an extension. The recording then loads base.r3d
    ''' into depths, base1.jpg as LivePicture and base2.jpg into imgDisplay.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Dim Path As String
        If load_measurement Then
            Path = Trim(lblPath.Text) & "1_" & Trim(lblRecordsetNumber.Text) & "_P"
        Else
            Dim openfiledialog As OpenFileDialog
            openfiledialog = New OpenFileDialog
            openfiledialog.InitialDirectory = INI_Read_String("Settings", "ExportPath", "")
            openfiledialog.Filter = "Renrotor 3d (*.r3d)|*.r3d|All files (*.*)|*.*"
            openfiledialog.FilterIndex = 1
            If openfiledialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            Path = openfiledialog.FileName
            If Not IO.File.Exists(Path) Then
                Exit Sub
            End If
            ' Removes the four-character extension, so scan.r3d becomes scan.
            Path = Path.Substring(0, Len(Path) - 4)
        End If
        Cursor.Current = Cursors.WaitCursor
        ' CompareLoad's result replaces the shared depths array that the timer, the tare and the
        ' colour masking all index.
        depths = CompareLoad(Path & ".r3d", 100, pbStatus)
        Try
            ' If the stored Z bounds fall outside a trackbar's range, the assignment fails
            ' silently and the slider keeps its old value.
            trkMinDistance.Value = ExportMinZ
            trkMaxDistance.Value = ExportMaxZ
        Catch ex As Exception
        End Try
        Try
            ' The loaded image is copied into a new Bitmap and disposed by Using, so LivePicture
            ' does not keep the file open.
            Using picture As Image = Image.FromFile(Path & "1.jpg")
                LivePicture = New Bitmap(picture)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            imgDisplay.Load(Path & "2.jpg")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        btnRecord.Enabled = True
        btnSave.Enabled = True

        ' NotRunningDisplay is called only when the live stream is stopped.
        If Not isRunning Then
            NotRunningDisplay()
        End If
        Cursor.Current = Cursors.Default
    End Sub

#End Region

End Class
