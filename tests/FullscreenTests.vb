Imports BodyScanV2.Renrotor

''' <summary>Fullscreen view, BMI report and the combine view.</summary>
Public Class FullscreenTests

    ''' <summary>
    ''' The report builds its text from the shared diet_kg, diet_height and diet_bmi strings. With
    ''' BMIReportDisplay=2, its TimerClipboard ticks count btnExit down: the first tick shows "(1)"
    ''' and the second sets Tag to -1 and disposes the form.
    ''' </summary>
    <Fact>
    Sub ReportShowsTheBmiTextAndClosesItself()
        WriteIni("[Settings]", "BMIReportPromille=20", "BMIReportDisplay=2")
        diet_kg = "82.5"
        diet_height = "1.80"
        diet_bmi = "25.5"
        Using r As New frm_FlashReport
            Click(r, "frm_FlashReport_Load")
            ' Protein 1.65 matches 82.5 kg × 20 / 1000 with BMIReportPromille=20. Every line ends
            ' in vbCrLf, the last one included.
            Assert.Equal("Your BMI: 25.5" & vbCrLf & "Weight: 82.5 kg" & vbCrLf & "Height: 1.80 m" & vbCrLf & "Protein a day: 1.65" & vbCrLf, r.txtTextAnzeige.Text)
            Assert.EndsWith("BMI_Report.swf", r.Flash.Movie)
            Click(r, "TimerClipboard_Tick")
            Assert.Equal("(1)", r.btnExit.Text)
            Click(r, "TimerClipboard_Tick")
            Assert.Equal(-1, r.btnExit.Tag)
            Assert.True(r.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' Each TimerClipboard tick reads the clipboard. Only text shaped as weight "kg", height "m"
    ''' and "BMI" joined by "|" is taken. With BMIReportAuto=2, a capture starts a countdown on
    ''' btnReport that opens the report two ticks later.
    ''' </summary>
    <Fact>
    Sub ClipboardBmiIsCapturedAndCountsDownToTheReport()
        WriteIni("[Settings]", "BMIReportAuto=2", "BMIReportDisplay=1", "FullscreenShowFlash=False")
        Using v As New frm_Vollbild
            Clipboard.SetText("Your BMI is fine")
            Click(v, "TimerClipboard_Tick")
            ' Text without that shape stays on the clipboard.
            Assert.Equal("Your BMI is fine", Clipboard.GetText())
            Clipboard.SetText("82.5kg|1.80m|25.46BMI")
            Click(v, "TimerClipboard_Tick")
            ' 25.46 is rounded to 25.5. The three values are shown joined by "~" and copied into
            ' the shared diet strings, and the clipboard is emptied.
            Assert.Equal("82.5~1.80~25.5", v.lblClipboard.Text)
            Assert.Equal({"82.5", "1.80", "25.5"}, {diet_kg, diet_height, diet_bmi})
            Assert.Equal("2", v.btnReport.Tag)
            Assert.False(Clipboard.ContainsText())
            Click(v, "TimerClipboard_Tick")
            Assert.Equal("Report" & vbCrLf & "(1)", v.btnReport.Text)
            ' Answering with no answers closes any modal dialog left open for five seconds and
            ' then fails the test. A modal dialog opened by this tick therefore fails the test
            ' instead of hanging it.
            Answering(Sub() Click(v, "TimerClipboard_Tick"))
            Assert.Equal(-1, v.btnReport.Tag)
            Assert.Equal("Report", v.btnReport.Text)
            Assert.StartsWith("Your BMI: 25.5", Global.BodyScanV2.My.MyProject.Forms.frm_FlashReport.txtTextAnzeige.Text)
        End Using
    End Sub

    ''' <summary>
    ''' With XPos=100, YPos=100 and ProfileSensibility=8, the 80 mm step from 1500 to 1420 becomes a
    ''' 10-pixel shift. Row 100 is drawn cyan, and its 1420 pixel at column 50 moves down to rows
    ''' 110–111, leaving white on the line. Column 100 is drawn the same way in red, shifted right
    ''' to columns 110–111. The gap between line and shift stays black.
    ''' </summary>
    <Fact>
    Sub ProfileOverlayDrawsTheDepthOffsets()
        Dim m = Mon()
        m.depths = Frame(1500)
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 2000
        m.depths(50 + 100 * 512) = 1420
        m.depths(100 + 60 * 512) = 1420
        Using v As New frm_Vollbild
            SetField(v, "XPos", 100)
            SetField(v, "YPos", 100)
            SetField(v, "ProfileSensibility", 8)
            v.PictureProfile = 1
            CallPrivate(v, "Profil_Zeigen")
            Dim p As Bitmap = v.imgProfile.Image
            Assert.Equal(Color.White.ToArgb(), p.GetPixel(50, 100).ToArgb())
            Assert.Equal(Color.Cyan.ToArgb(), p.GetPixel(50, 110).ToArgb())
            Assert.Equal(Color.Cyan.ToArgb(), p.GetPixel(50, 111).ToArgb())
            Assert.Equal(Color.Cyan.ToArgb(), p.GetPixel(60, 100).ToArgb())
            Assert.Equal(Color.White.ToArgb(), p.GetPixel(100, 60).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), p.GetPixel(110, 60).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), p.GetPixel(111, 60).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), p.GetPixel(50, 105).ToArgb())
        End Using
    End Sub

    ''' <summary>
    ''' At 1200×800 the function group takes the right 120 pixels, and Multi halves the display to
    ''' 540 with imgReal beside it. At 700×1000 with FullscreenShowFlash on, the group drops to the
    ''' bottom 120 pixels and the two pictures stack at 450 each.
    ''' </summary>
    <Fact>
    Sub FullscreenLayoutProfileAndStartPauseOnTheMainWindow()
        WriteIni("[Settings]", "FullscreenShowFlash=False", "AutoReStart=2")
        Dim m = Mon()
        Using v As New frm_Vollbild
            v.Size = New Size(1200, 800)
            Assert.Equal(1080, v.grpFunctions.Left)
            Assert.Equal(1080, v.imgDisplay.Width)
            Click(v, "btnMulti_Click")
            Assert.Equal(540, v.imgDisplay.Width)
            Assert.Equal(540, v.imgReal.Left)
            BodyScanV2.INI.INI_Write_Boolean("Settings", "FullscreenShowFlash", True)
            v.Size = New Size(700, 1000)
            Assert.Equal(0, v.imgDisplay.Top)
            Assert.Equal(880, v.grpFunctions.Top)
            Assert.Equal(450, v.imgDisplay.Height)
            Assert.Equal(450, v.imgReal.Top)

            Dim profiles As New List(Of Integer)
            For i As Integer = 1 To 3
                Click(v, "btnProfile_Click")
                profiles.Add(v.PictureProfile)
            Next
            ' btnProfile cycles PictureProfile through 1, 2 and 0, and the profile timer is off
            ' once it is back at 0.
            Assert.Equal({1, 2, 0}, profiles)
            Assert.False(v.timer.Enabled)

            ' Without InitScanner, the main window's Start does not begin scanning.
            CallPrivate(m, "InitScanner")
            Click(v, "btnStart_Click")
            Assert.True(m.isRunning)
            Assert.False(m.btnStart.Enabled)
            Click(v, "btnPause_Click")
            Assert.False(m.isRunning)
            Assert.True(m.btnStart.Enabled)
            ' With AutoReStart=2, pausing from the fullscreen view arms TimerRestart for 2 × 1000
            ' = 2000 ms, and its tick starts scanning again.
            Assert.True(v.TimerRestart.Enabled)
            Assert.Equal(2000, v.TimerRestart.Interval)
            Click(v, "TimerRestart_Tick")
            Assert.True(m.isRunning)
            v.TimerRestart.Stop()
            m.btnPause_Click(m, EventArgs.Empty)
        End Using
    End Sub

    ''' <summary>
    ''' Frame(1210) reads as 121.0 cm, the millimetres divided by ten. At y=2 the pointer is over
    ''' the strip above the picture, and both handlers clear the label.
    ''' </summary>
    <Fact>
    Sub DepthReadoutClearsOverTheStripAboveThePicture()
        WriteIni("[Settings]", "FullscreenShowFlash=False")
        Mon().depths = Frame(1210)
        Using v As New frm_Vollbild
            v.Size = New Size(700, 1000)
            For Each handler In {"imgDisplay_MouseMove", "imgProfile_MouseMove"}
                CallPrivate(v, handler, v, New MouseEventArgs(MouseButtons.None, 0, 300, 400, 0))
                Assert.Equal("121.0 cm", v.lblCoordinates.Text)
                CallPrivate(v, handler, v, New MouseEventArgs(MouseButtons.None, 0, 300, 2, 0))
                Assert.Equal("", v.lblCoordinates.Text)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' XFactor=150 and YFactor=50 scale the 512×424 frame to 768×212. In the rainbow, the minimum
    ''' 1000 is blue, the maximum 2000 has full red and no blue, and 0 is black.
    ''' </summary>
    <Fact>
    Sub CombineDrawsEachLiveFrameAsRainbowAtTheFactorsSize()
        WriteIni("[Combine]", "XFactor=150", "YFactor=50")
        Dim m = Mon()
        m.depths = Frame(0)
        m.TopicalDistanceMin = 1000
        m.TopicalDistanceMax = 2000
        m.depths(10) = 1000
        m.depths(11) = 2000
        Dim c = Global.BodyScanV2.My.MyProject.Forms.frm_Combine
        c.frm_Combine_Aufrufen()
        Assert.Equal(New Size(768, 212), c.picCombine.Size)
        Dim p As Bitmap = c.picCombine.Image
        Assert.Equal(Color.Blue.ToArgb(), p.GetPixel(10, 0).ToArgb())
        Assert.Equal(255, p.GetPixel(11, 0).R)
        Assert.Equal(0, p.GetPixel(11, 0).B)
        Assert.Equal(Color.Black.ToArgb(), p.GetPixel(12, 0).ToArgb())

        ' Once shown, the combine view gets a new picture from live frames, and closing it clears
        ' frm_Combine_IsVisible.
        Click(m, "btn_Combine_Click")
        Assert.True(frm_Combine_IsVisible)
        CallPrivate(m, "InitScanner")
        m.btnStart_Click(m, EventArgs.Empty)
        Try
            Assert.True(Pump(Function() c.picCombine.Image IsNot p))
        Finally
            m.btnPause_Click(m, EventArgs.Empty)
            c.Close()
        End Try
        Assert.False(frm_Combine_IsVisible)
    End Sub

    ''' <summary>
    ''' In diet mode the fullscreen view opens split, and btnAbbrechen asks for a code. "1234"
    ''' leaves the form open, while "0000" closes it and hands the shown image back to the main
    ''' window's imgDisplay.
    ''' </summary>
    <Fact>
    Sub DietModeSplitsTheViewAndExitsOnlyWithTheCode()
        WriteIni("[Settings]", "FullscreenShowFlash=False")
        diet_insoles = True
        Try
            Using v As New frm_Vollbild
                Dim shown As New Bitmap(8, 8)
                v.imgDisplay.Image = shown
                Click(v, "frmVollbild_Load")
                Assert.True(v.PictureMulti)
                Assert.True(frm_Vollbild_IsVisible)
                Answering(Sub() Click(v, "btnAbbrechen_Click"), "1234|OK")
                Assert.False(v.IsDisposed)
                Answering(Sub() Click(v, "btnAbbrechen_Click"), "0000|OK")
                Assert.True(v.IsDisposed)
                Assert.Same(shown, Mon().imgDisplay.Image)
            End Using
        Finally
            ' diet_insoles and frm_Vollbild_IsVisible are shared flags, so they are reset for the
            ' later tests, which run one at a time.
            diet_insoles = False
            frm_Vollbild_IsVisible = False
        End Try
    End Sub

End Class
