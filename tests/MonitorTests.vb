Imports BodyScanV2.Hardlock
Imports BodyScanV2.Renrotor
Imports BodyScanV2.INI

''' <summary>The main window's jobs, behind the licence check: its Load is never run.</summary>
Public Class MonitorTests

    ''' <summary>
    ''' The exchange lines are read in order: three joined into lblClient, then client number,
    ''' recordset number, path and software name. The spaces around " BodyScanLoad " are kept, and
    ''' that name selects BodyScan and sets load_measurement.
    ''' </summary>
    <Fact>
    Sub ExchangeFileFillsTheClientLabelsAndChoosesTheSoftware()
        Dim exchange As String = Path.Combine(Folder, "BodyScanX.txt")
        File.WriteAllLines(exchange, {"Room 3", "Miller", "Anna", "4711", "17", "/data/anna/", " BodyScanLoad "})
        CallPrivate(Mon(), "AustauschDatei_Laden")
        Assert.Equal("Room 3 Miller Anna", Mon().lblClient.Text)
        Assert.Equal("4711", Mon().lblClientNumber.Text)
        Assert.Equal("17", Mon().lblRecordsetNumber.Text)
        Assert.Equal("/data/anna/", Mon().lblPath.Text)
        Assert.EndsWith(" BodyScanLoad ", Mon().grpClientinformation.Text)
        Assert.Equal(TypeOfSoftware.BodyScan, AKSHardlock.Licence.SoftwareType)
        Assert.True(load_measurement)

        ' Without the file, lblClient shows the file's path followed by two spaces, the path label
        ' is empty, the type falls back to OEM and load_measurement is cleared.
        File.Delete(exchange)
        CallPrivate(Mon(), "AustauschDatei_Laden")
        Assert.Equal(Folder & "\BodyScanX.txt  ", Mon().lblClient.Text)
        Assert.Equal("", Mon().lblPath.Text)
        Assert.Equal(TypeOfSoftware.OEM, AKSHardlock.Licence.SoftwareType)
        Assert.False(load_measurement)
    End Sub

    <Fact>
    Sub DistanceSlidersAndPresets()
        WriteIni("[Distance]", "DistanceLowSet1=60", "DistanceHighSet1=90")
        Dim m = Mon()
        Dim trkMin As TrackBar = Field(m, "trkMinDistance"), trkMax As TrackBar = Field(m, "trkMaxDistance")
        ' Reading Handle creates the window handle before the sliders move.
        Assert.NotEqual(IntPtr.Zero, m.Handle)
        trkMin.Value = 500
        trkMax.Value = 2000
        trkMax.Value = 1500
        trkMin.Value = 800
        Assert.Equal(800, m.TopicalDistanceMin)
        Assert.Equal("150.0 cm", Field(m, "lblMaxDistance").Text)
        ' 1500 mm shows as "150.0 cm". Lowering max to 700, under min 800, pushes min to 699, one
        ' below, and stores it as DistanceLowUser.
        trkMax.Value = 700
        Assert.Equal(699, trkMin.Value)
        Assert.Equal(700, m.TopicalDistanceMax)
        Assert.Equal(699, INI_Read_Integer("Distance", "DistanceLowUser", 0))

        ' Preset 1 turns DistanceLowSet1=60 and DistanceHighSet1=90 into 600 and 900 mm. The user
        ' preset brings back 699/700 and is stored as DistanceDefault 3.
        m.btnSetDistance1.Checked = True
        Assert.Equal(600, m.TopicalDistanceMin)
        Assert.Equal(900, m.TopicalDistanceMax)
        m.btnSetDistanceUser.Checked = True
        Assert.Equal(699, m.TopicalDistanceMin)
        Assert.Equal(700, m.TopicalDistanceMax)
        Assert.Equal(3, INI_Read_Integer("Distance", "DistanceDefault", 0))

        ' Entering 250 cm ends at 2000, not 2500.
        Answering(Sub() Click(m, "lblMaxDistance_DoubleClick"), "250|OK")
        Assert.Equal(2000, trkMax.Value)
    End Sub

    ''' <summary>
    ''' Building another frm_Monitor leaves the stored user range as it was.
    ''' </summary>
    <Fact>
    Sub BuildingTheWindowKeepsTheStoredDistanceRange()
        WriteIni("[Distance]", "DistanceLowUser=800", "DistanceHighUser=1500")
        Dim built As New frm_Monitor
        Assert.Equal(800, INI_Read_Integer("Distance", "DistanceLowUser", 0))
        Assert.Equal(1500, INI_Read_Integer("Distance", "DistanceHighUser", 0))
    End Sub

    ''' <summary>
    ''' In mode 5, the pointer at (356, 212), on the centre row, reports Y 0 and z 1000. A right
    ''' click at (356, 112) puts the cross centre 100 right of column 256 and 100 above row 212.
    ''' </summary>
    <Fact>
    Sub PointerShowsRealWorldPositionAndSetsTheCrossAndSetPoint()
        Dim m = Mon()
        m.depths = Frame(1000)
        m.TopicalDistanceMin = 500
        m.TopicalDistanceMax = 2000
        m.mode = 5
        CallPrivate(m, "imgDisplay_MouseMove", m, New MouseEventArgs(MouseButtons.None, 0, 356, 212, 0))
        Assert.Equal("X 356: 347    Y212: 0    z: 1000", Field(m, "lblDepth").Text)

        CallPrivate(m, "imgDisplay_MouseDown", m, New MouseEventArgs(MouseButtons.Right, 1, 356, 112, 0))
        Assert.Equal(100, PictureDrawLineCenterX)
        Assert.Equal(-100, PictureDrawLineCenterY)
        PictureDrawLineCenterX = 0
        PictureDrawLineCenterY = 0

        ' With chkSetPoint, the first click in mode 0 at (320, 240) and the second in mode 5 at
        ' (300, 250) give differences 320 − 300 = 20 and 240 − 250 = −10, and the box then
        ' unchecks itself.
        m.chkSetPoint.Checked = True
        m.mode = 0
        CallPrivate(m, "imgDisplay_MouseMove", m, New MouseEventArgs(MouseButtons.None, 0, 320, 240, 0))
        Click(m, "imgDisplay_Click")
        m.mode = 5
        CallPrivate(m, "imgDisplay_MouseMove", m, New MouseEventArgs(MouseButtons.None, 0, 300, 250, 0))
        Click(m, "imgDisplay_Click")
        Assert.Equal(20, SetPoint.XDifference)
        Assert.Equal(-10, SetPoint.YDifference)
        Assert.False(m.chkSetPoint.Checked)
        SetPoint = Nothing
    End Sub

    <Fact>
    Sub MeasurementPointsShowDepthsDifferencesAndTare()
        Dim m = Mon()
        m.TopicalDistanceMin = 500
        m.TopicalDistanceMax = 2000
        m.depths = Frame(1000)
        Dim points = {(m.picLeftUp, 100, 100, 1100S), (m.picRightUp, 200, 100, 1150S), (m.picLeftDown, 100, 200, 1000S), (m.picRightDown, 200, 200, 1040S)}
        m.chkMeasurement.Checked = True
        Assert.True(m.Timer.Enabled)
        For Each p In points
            m.depths(p.Item2 + p.Item3 * 512) = p.Item4
            ' Each marker is placed 6 pixels up and left of its point, and the pointer at (6, 6)
            ' on it lands on that depth pixel.
            p.Item1.Left = m.imgDisplay.Left + p.Item2 - 6
            p.Item1.Top = m.imgDisplay.Top + p.Item3 - 6
            CallPrivate(m, p.Item1.Name & "_MouseMove", p.Item1, New MouseEventArgs(MouseButtons.Left, 1, 6, 6, 0))
        Next
        ' The differences are LeftUp − RightUp = 1100 − 1150 = −50, LeftDown − RightDown = −40,
        ' LeftUp − LeftDown = 100 and RightUp − RightDown = 110. prbLeftUp's 600 matches 1100 −
        ' 500, the depth minus the minimum.
        Click(m, "Timer_Tick")
        Assert.Equal({"1100", "1150", "1000", "1040"}, {m.lblLeftUp.Text, m.lblRightUp.Text, m.lblLeftDown.Text, m.lblRightDown.Text})
        Assert.Equal({"-50", "-40", "100", "110"}, {m.lblDiffUp.Text, m.lblDiffDown.Text, m.lblDiffLeft.Text, m.lblDiffRight.Text})
        Assert.Equal(600, m.prbLeftUp.Value)
        m.mode = 5
        CallPrivate(m, "imgDisplay_MouseMove", m, New MouseEventArgs(MouseButtons.None, 0, 256, 212, 0))
        Click(m, "Timer_Tick")
        Assert.Equal("x: 0.00 - y: 0.00 - z: 1000.00", Field(m, "lblDepth").Text)

        ' Tare zeroes every point, and Reset moves picLeftUp back beside prbLeftUp inside
        ' grpMeasure.
        m.chkSet0.Checked = True
        Click(m, "Timer_Tick")
        Assert.Equal({"0", "0", "0", "0"}, {m.lblLeftUp.Text, m.lblRightUp.Text, m.lblLeftDown.Text, m.lblRightDown.Text})
        m.chkSet0.Checked = False
        Click(m, "btnReset_Click")
        Assert.Equal(m.prbLeftUp.Left + m.prbLeftUp.Width + m.grpMeasure.Left, m.picLeftUp.Left)
        m.chkMeasurement.Checked = False
        Assert.False(m.Timer.Enabled)
    End Sub

    ''' <summary>
    ''' The right pair 25 + 15 against the left 15 + 15, and the top pair 15 + 25 against the bottom
    ''' 15 + 15, give 7.1 and −7.1 with a green bar. At 2 kg total the centre reads 0.0.
    ''' </summary>
    <Fact>
    Sub BalanceBoardShowsWeightsAndCentreAndStoresItsZero()
        WriteIni("[BalanceBoard]", "cogSensibility=250")
        Dim m = Mon()
        m.chkBalanceBoard.Checked = True
        Assert.True(m.BBConnected)
        Assert.Equal(m.grpMeasure.Location, m.TabBalanceBoard.Location)
        m.isRunning = True
        ws.BalanceBoardState.SensorValuesKg.TopLeft = 15
        ws.BalanceBoardState.SensorValuesKg.BottomLeft = 15
        ws.BalanceBoardState.SensorValuesKg.TopRight = 25
        ws.BalanceBoardState.SensorValuesKg.BottomRight = 15
        ws.BalanceBoardState.WeightKg = 70
        Try
            Click(m, "Timer_Tick")
            Assert.Equal("7.1", m.cog_horizental.Text)
            Assert.Equal("-7.1", m.cog_vertikal.Text)
            Assert.Equal({"15.0", "25.0", "70.0"}, {m.lblBBTL.Text, m.lblBBTR.Text, m.lblBBTotal.Text})
            Assert.Equal(Color.Green.ToArgb(), m.pb_cog_hor.BackColor.ToArgb())

            ws.BalanceBoardState.WeightKg = 2
            Click(m, "Timer_Tick")
            Assert.Equal("0.0", m.cog_horizental.Text)

            ' Set0 stores hundredths of a kilogram with a leading space: 25 kg as " 2500" and 2 kg
            ' as " 200". TR then reads 0.0, and Set0_Reset stores " 0" and clears TR0.
            Click(m, "Set0_Click")
            Assert.Equal(" 2500", INI_Read_String("BalanceBoard", "CalibrationTR0", ""))
            Assert.Equal(" 200", INI_Read_String("BalanceBoard", "CalibrationTT0", ""))
            Click(m, "Timer_Tick")
            Assert.Equal("0.0", m.lblBBTR.Text)
            Click(m, "Set0_Reset_Click")
            Assert.Equal(" 0", INI_Read_String("BalanceBoard", "CalibrationTR0", ""))
            Assert.Equal(0, m.TR0)
        Finally
            ' The running flag, the checkbox and the board state are shared with later tests and
            ' cleared here.
            m.isRunning = False
            m.chkBalanceBoard.Checked = False
            ws.BalanceBoardState = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' CameraNr, default 0, picks the side camera. Checking the box makes it current, a Timer tick
    ''' shows a 320×240 picture sized by [Cam], and unchecking releases the camera.
    ''' </summary>
    <Fact>
    Sub SideCamPictureIsShownWhileRunning()
        WriteIni("[SideCam]", "Use=True", "[Cam]", "Width=320", "Height=240")
        Dim m = Mon()
        m.CameraSideCam = m.TouchlessCam.Cameras.ElementAt(INI_Read_Integer("SideCam", "CameraNr", 0))
        m.isRunning = True
        Try
            m.chkSideCam.Checked = True
            Assert.Same(m.CameraSideCam, m.TouchlessCam.CurrentCamera)
            Click(m, "Timer_Tick")
            Assert.Equal(New Size(320, 240), m.picSideCam.Image.Size)
        Finally
            m.isRunning = False
            m.chkSideCam.Checked = False
        End Try
        Assert.Null(m.TouchlessCam.CurrentCamera)
    End Sub

    ''' <summary>
    ''' The results match a 3×3 mean over the unchanged frame that skips values outside 500–2000.
    ''' (99,100) is (8 × 1000 + 1090) / 9 = 1010, and (100,100) is (7 × 1000 + 1090) / 8, giving
    ''' 1011 once 3000 is dropped. The 3000 pixel keeps its value.
    ''' </summary>
    <Fact>
    Sub SmoothButtonAveragesNeighboursInRange()
        Dim m = Mon()
        m.TopicalDistanceMin = 500
        m.TopicalDistanceMax = 2000
        m.depths = Frame(1000)
        m.depths(100 + 100 * 512) = 1090
        m.depths(101 + 100 * 512) = 3000
        Click(m, "Button1_Click")
        Assert.Equal(1010, m.depths(99 + 100 * 512))
        Assert.Equal(1011, m.depths(100 + 100 * 512))
        Assert.Equal(3000, m.depths(101 + 100 * 512))
    End Sub

    ''' <summary>
    ''' Closing stores trkHighLight as HighLightValue, and the slider is set back to 0 for the
    ''' shared window.
    ''' </summary>
    <Fact>
    Sub ClosingStoresTheHighlight()
        WriteIni("[Display]", "HighLightValue=0")
        Dim m = Mon()
        CType(Field(m, "trkHighLight"), TrackBar).Value = 40
        CallPrivate(m, "frm_Monitor_FormClosing", m, New FormClosingEventArgs(CloseReason.UserClosing, False))
        CType(Field(m, "trkHighLight"), TrackBar).Value = 0
        Assert.Equal(40, INI_Read_Integer("Display", "HighLightValue", 0))
    End Sub

End Class
