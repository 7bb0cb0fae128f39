Imports BodyScanV2.Renrotor
Imports Microsoft.Kinect

''' <summary>Record dialog, PLY export, Save and Load of measurements and videos.</summary>
Public Class RecordTests

    ''' <summary>
    ''' A 512×424 picture of one colour, the size of a depth frame.
    ''' </summary>
    Private Shared Function Picture(colour As Color) As Bitmap
        Dim b As New Bitmap(512, 424)
        Using g = Graphics.FromImage(b)
            g.Clear(colour)
        End Using
        Return b
    End Function

    <Fact>
    Sub SaveThenLoadGivesBackDepthsAndPictures()
        ' Save asks twice, first OK and then the name "scan", and writes scan.r3d with scan1.jpg
        ' and scan2.jpg into ExportPath.
        Dim target = Path.Combine(Folder, "saved")
        Directory.CreateDirectory(target)
        WriteIni("[Settings]", "ExportPath=" & target)
        Dim m = Mon()
        m.depths = Frame(1000)
        m.depths(5 + 7 * 512) = 1234
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 1500
        m.LivePicture = Picture(Color.Red)
        m.imgDisplay.Image = Picture(Color.Blue)
        Answering(Sub() Click(m, "btnSave_Click"), "OK", "scan|OK")
        Assert.True(File.Exists(Path.Combine(target, "scan.r3d")))
        Assert.True(File.Exists(Path.Combine(target, "scan1.jpg")))
        Assert.True(File.Exists(Path.Combine(target, "scan2.jpg")))

        ' The frame and pictures are cleared so that loading has to restore them. The sliders come
        ' back at 800 and 1500, and the red live picture is checked loosely as R > 200.
        m.depths = Frame(0)
        m.LivePicture = Nothing
        m.imgDisplay.Image = Nothing
        Answering(Sub() Click(m, "btnLoad_Click"), Path.Combine(target, "scan.r3d") & "|Open")
        Assert.Equal(1234, m.depths(5 + 7 * 512))
        Assert.Equal(1000, m.depths(6 + 7 * 512))
        Assert.Equal(800, CType(Field(m, "trkMinDistance"), TrackBar).Value)
        Assert.Equal(1500, CType(Field(m, "trkMaxDistance"), TrackBar).Value)
        Assert.True(m.LivePicture.GetPixel(10, 10).R > 200)
        Assert.True(m.imgDisplay.Image IsNot Nothing)
    End Sub

    ''' <summary>
    ''' Splits a line on spaces and tabs, dropping empty entries.
    ''' </summary>
    Private Shared Function Numbers(line As String) As String()
        Return line.Split({" "c, vbTab}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Sub RecordSavesTheMeasurementAndTheClientFilesThenCountsOn()
        ' The client folder is deleted and rebuilt so its numbering starts fresh. lblPath gets it
        ' with a trailing "/", and file names are appended to it directly.
        Dim client = Path.Combine(Folder, "client") & "/"
        If Directory.Exists(client) Then Directory.Delete(client, True)
        Directory.CreateDirectory(client)
        WriteIni("[Settings]", "AutoMeasureStart=False", "ExportQuality=1", "CheckSaveNote=False", "[PLYSettings]", "PLYViewerEXE=/bin/true", "PLYViewerPath=" & Folder)
        Dim m = Mon()
        m.lblPath.Text = client
        m.lblRecordsetNumber.Text = "1"
        m.depths = Frame(1000)
        m.depths(10 + 11 * 512) = 1100
        m.depths(20 + 11 * 512) = 900
        m.depths(30 + 11 * 512) = 0
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 1500
        m.LivePicture = Picture(Color.Red)
        m.imgDisplay.Image = Picture(Color.Blue)

        Dim topical As Bitmap = Nothing
        ' The look reads frm_Record's imgTopical before Save is pressed.
        Answering(Sub() m.btnRecord_Click(m, EventArgs.Empty), Sub(dialog) topical = CType(dialog, frm_Record).imgTopical.Image, "Save")
        ' 1100 is spread as 110000 = 1 * 65536 + 173 * 256 + 176 over blue, green and red.
        Assert.Equal(Color.FromArgb(176, 173, 1).ToArgb(), topical.GetPixel(10, 11).ToArgb())
        ' ExportQuality=1 halves the grid to 212 rows × 256 columns. The second line holds 900 and
        ' 1100, the lowest and highest depths with the 0 left out.
        Dim lines = File.ReadAllLines(client & "1_1_P.dat")
        Assert.Equal({"212", "256"}, Numbers(lines(0)))
        Assert.Equal({"900", "1100"}, Numbers(lines(1)))
        ' Each value is 1100 minus the depth, and the 0 pixel gives 0, so 1000 gives 100 at the
        ' start. On row 5, columns 5, 10 and 15 match the set pixels of row 11 at columns 10, 20
        ' and 30, giving 0, 200 and 0.
        Dim values = Numbers(String.Join(" ", lines.Skip(2)))
        Assert.Equal(212 * 256, values.Length)
        Assert.Equal({"100", "0", "200", "0"}, {values(0), values(5 * 256 + 5), values(5 * 256 + 10), values(5 * 256 + 15)})
        ' Measure3D.dat beside the program starts with the full 512 × 424 size.
        Assert.Equal({"512", "424"}, Numbers(File.ReadLines(Path.Combine(Folder, "Measure3D.dat")).First()))
        For Each name In {"1_1_0_P.jpg", "1_1_1_P.jpg", "1_1_P.r3d", "1_1_P1.jpg", "1_1_P2.jpg", "1_1_P.ply"}
            Assert.True(File.Exists(client & name), name)
        Next
        ' Recording also writes BodyScanXAnswer.txt and raises the recordset number from 1 to 2.
        Assert.True(File.Exists(Path.Combine(Folder, "BodyScanXAnswer.txt")))
        Assert.Equal("2", m.lblRecordsetNumber.Text)

        ' ExportQuality=2 quarters the grid to 106 × 128. CheckSaveNote adds a second dialog,
        ' answered OK, and a note holding the balance board total.
        BodyScanV2.INI.INI_Write_String("Settings", "ExportQuality", "2")
        BodyScanV2.INI.INI_Write_Boolean("Settings", "CheckSaveNote", True)
        UseBalanceBoard = True
        m.lblBBTotal.Text = "70.0"
        Try
            Answering(Sub() m.btnRecord_Click(m, EventArgs.Empty), "Save", "OK")
        Finally
            UseBalanceBoard = False
        End Try
        Assert.Contains("Total:   70.0", File.ReadAllText(client & "1_2_Note.txt"))
        lines = File.ReadAllLines(client & "1_2_P.dat")
        Assert.Equal({"106", "128"}, Numbers(lines(0)))
        Assert.Equal(106 * 128, Numbers(String.Join(" ", lines.Skip(2))).Length)
        Assert.True(File.Exists(client & "1_2_0_P.jpg"))
        Assert.Equal("3", m.lblRecordsetNumber.Text)
        ' Finde_Naechste_Nummer reaches the label's 3 from the files now in the folder.
        Assert.Equal(3, Finde_Naechste_Nummer(client))

        ' At ExportQuality 0 the grid is the full 424 × 512. With the note, R3D and client PLY
        ' turned off, only Save is answered.
        BodyScanV2.INI.INI_Write_String("Settings", "ExportQuality", "0")
        For Each key In {"CheckSaveNote", "CheckSaveR3D", "CheckPLYtoClient"}
            BodyScanV2.INI.INI_Write_Boolean("Settings", key, False)
        Next
        Answering(Sub() m.btnRecord_Click(m, EventArgs.Empty), "Save")
        lines = File.ReadAllLines(client & "1_3_P.dat")
        Assert.Equal({"424", "512"}, Numbers(lines(0)))
        Assert.Equal(424 * 512, Numbers(String.Join(" ", lines.Skip(2))).Length)
    End Sub

    ''' <summary>
    ''' MinDistance 0 and MaxDistance 2000 keep 600 and 1010 and drop 3000, so there are two
    ''' vertices; the 0 pixels are left out as well.
    ''' </summary>
    <Fact>
    Sub PlyExportWritesThePointsGreyAndInColour()
        WriteIni("[PLYSettings]", "PLYViewerEXE=/bin/true", "PLYViewerPath=" & Folder)
        Using r As New frm_Record
            r.depthsCopy = Frame(0)
            r.depthsCopy(300 + 100 * 512) = 1010
            r.depthsCopy(0) = 600
            r.depthsCopy(1) = 3000
            r.MinDistance = 0
            r.MaxDistance = 2000
            Click(r, "btnExportPLY_Click")
            Dim lines = File.ReadAllLines(Path.Combine(Folder, "PLYViewer.ply"))
            Assert.Contains("element vertex 2", lines)
            ' Offsets from the frame's centre, column 256 and row 212.
            Assert.Equal({"317" & vbTab & "263" & vbTab & "600", "-92" & vbTab & "235" & vbTab & "1010"}, lines.Skip(8).Take(2))

            ' With chkFlipPLY off, x changes sign while y and z stay the same. Each vertex takes
            ' imgAnzeige's colour at its pixel: white at (0, 0) and (10, 20, 30) at (300, 100).
            ' The vertex lines start three lines further down.
            Dim shown = Picture(Color.White)
            shown.SetPixel(300, 100, Color.FromArgb(10, 20, 30))
            r.imgAnzeige.Image = shown
            r.DisplayPicture = 2
            r.chkFlipPLY.Checked = False
            Click(r, "btnExportNOMODIFY_Click")
            lines = File.ReadAllLines(Path.Combine(Folder, "PLYViewer.ply"))
            Assert.Contains("property uchar red", lines)
            Assert.Contains("element vertex 2", lines)
            Assert.Equal({"-317" & vbTab & "263" & vbTab & "600" & vbTab & "255" & vbTab & "255" & vbTab & "255",
                          "92" & vbTab & "235" & vbTab & "1010" & vbTab & "10" & vbTab & "20" & vbTab & "30"}, lines.Skip(11).Take(2))
        End Using
    End Sub

    <Fact>
    Sub ConvertHandsTheExportToTheConverter()
        ' converter.sh writes its arguments to converter.txt, showing how the PLYServer settings
        ' are passed: input PLYViewer.ply, output, script and export parameter. The question after
        ' the run is answered No.
        Dim converter = Path.Combine(Folder, "converter.sh")
        File.WriteAllText(converter, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & Folder & "/converter.txt""" & vbLf)
        ' chmod makes the script executable so it can be started.
        Process.Start("chmod", "+x " & converter).WaitForExit()
        WriteIni("[PLYSettings]", "PLYViewerPath=" & Folder, "PLYServerEXE=" & converter, "PLYServerScript=clean.mlx", "PLYServerExport=out.stl", "PLYServerExportParameter=vn")
        File.WriteAllText(Path.Combine(Folder, "PLYViewer.ply"), "ply")
        Using r As New frm_Record
            Answering(Sub() Click(r, "btnMeshlabServer_Click"), "No")
        End Using
        Assert.Equal("-i " & Folder & "/PLYViewer.ply -o out.stl -s clean.mlx -om vn", File.ReadAllText(Path.Combine(Folder, "converter.txt")).Trim())
    End Sub

    <Fact>
    Sub SaveCombineWritesTheFrame()
        Dim target = Path.Combine(Folder, "combine.r3d")
        File.Delete(target)
        Dim m = Mon()
        m.depths = Frame(1200)
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 1500
        Answering(Sub() Click(m, "btnSaveCombine_Click"), target & "|Save")
        ' CompareLoad reads back 1200 at (300, 200), and ExportMinZ holds 800, the saved minimum.
        Dim back As Short() = CompareLoad(target, 100, m.pbStatus)
        Assert.Equal(1200, back(300 + 200 * 512))
        Assert.Equal(800, ExportMinZ)
    End Sub

    <Fact>
    Sub VideoRecordsFramesFromTheScanner()
        WriteIni("[Video]", "RecordTime=1", "FPS=3")
        Dim m = Mon()
        ' A Start and Stop right after each other re-enable Start.
        Click(m, "btnVideo_Click")
        Click(m, "btnVideoStart_Click")
        Click(m, "btnVideoStop_Click")
        Assert.True(m.btnVideoStart.Enabled)

        ' The counter sees about 9 × 4 = 36 frame events before Start is re-enabled. The kept
        ' frames fill VideoDepths(1) to (8), and the first becomes the current depths.
        Click(m, "btnVideoStart_Click")
        Dim events As Integer
        Dim reader As MultiSourceFrameReader = Field(m, "FrameReader")
        Dim counter As EventHandler(Of MultiSourceFrameArrivedEventArgs) = Sub() events += 1
        AddHandler reader.MultiSourceFrameArrived, counter
        Assert.True(Pump(Function() m.btnVideoStart.Enabled))
        RemoveHandler reader.MultiSourceFrameArrived, counter
        ' FPS 3 keeps every fourth of the scanner's frames, so the ninth kept one ends the recording.
        Assert.InRange(events, 33, 40)
        Assert.Equal(8, m.sbVideo.Maximum)
        Assert.Equal(8, Field(m, "VideoTopicalFrame"))
        Assert.NotNull(m.VideoDepths(8))
        Assert.Same(m.VideoDepths(1), m.depths)
        Click(m, "btnLive_Click")
    End Sub

    ''' <summary>
    ''' Frames go into VideoDepths from index 1. VideoPicture gets one more entry than there are
    ''' frames, entry i having red 40 × i, so frame 2's picture has red 80.
    ''' </summary>
    Private Sub Video(m As frm_Monitor, ParamArray frames As Short()())
        For i As Integer = 0 To frames.Length - 1
            m.VideoDepths(i + 1) = frames(i)
        Next
        SetField(m, "VideoTopicalFrame", frames.Length)
        SetField(m, "VideoPicture", Enumerable.Range(0, frames.Length + 1).Select(Function(i) Picture(Color.FromArgb(i * 40, 0, 0))).ToArray())
        m.TopicalDistanceMin = 800
        m.TopicalDistanceMax = 1500
    End Sub

    ''' <summary>
    ''' Max and Min ignore the 3000 outside 800–1500. Average gives (1000 + 1030) / 2 = 1015 where
    ''' 3000 is dropped, and 3040 / 3 = 1013 beside it. Max afterwards still finds 1030, so it reads
    ''' the stored frames rather than the averaged depths.
    ''' </summary>
    <Fact>
    Sub VideoAverageMaxAndMinOverTheFrames()
        Dim m = Mon()
        Dim frames = {Frame(1000), Frame(1010), Frame(1030)}
        frames(1)(10 + 10 * 512) = 3000
        Video(m, frames)
        Click(m, "btnMax_Click")
        Assert.Equal({1030S, 1030S}, {m.depths(10 + 10 * 512), m.depths(11 + 10 * 512)})
        Click(m, "btnMin_Click")
        Assert.Equal({1000S, 1000S}, {m.depths(10 + 10 * 512), m.depths(11 + 10 * 512)})
        Click(m, "btnAverage_Click")
        Assert.Equal({1015S, 1013S}, {m.depths(10 + 10 * 512), m.depths(11 + 10 * 512)})
        Click(m, "btnMax_Click")
        Assert.Equal(1030S, m.depths(11 + 10 * 512))
    End Sub

    <Fact>
    Sub VideoSaveThenLoadGivesBackTheFrames()
        Dim target = Path.Combine(Folder, "video")
        If Directory.Exists(target) Then Directory.Delete(target, True)
        Directory.CreateDirectory(target)
        WriteIni("[Settings]", "ExportPath=" & target)
        Dim m = Mon()
        Dim frames = {Frame(1000), Frame(1100)}
        frames(1)(7) = 1234
        Video(m, frames)
        ' Save asks OK and then the name "clip", and numbers the pictures with four digits, as in
        ' clip0002.jpg.
        Answering(Sub() Click(m, "btnVideoSave_Click"), "OK", "clip|OK")
        Assert.True(File.Exists(Path.Combine(target, "clip0002.jpg")))

        ' One empty frame replaces the video, so loading must bring back both frames.
        Video(m, Frame(0))
        Answering(Sub() Click(m, "btnVideoLoad_Click"), Path.Combine(target, "clip.r3v") & "|Open")
        ' After loading, frame 1 is shown with the label "1 / 2". Moving sbVideo to 2 shows frame
        ' 2's depths and its red-80 picture.
        Assert.Equal(2, Field(m, "VideoTopicalFrame"))
        Assert.Equal(1234, m.VideoDepths(2)(7))
        Assert.Equal(1000, m.depths(7))
        Assert.Equal("1 / 2", Field(m, "lblFrame").Text)
        m.sbVideo.Value = 2
        Assert.Equal(1100, m.depths(8))
        Assert.True(m.LivePicture.GetPixel(5, 5).R > 60)

        ' A recording of 1001 frames, more than 33 seconds at full rate.
        Dim frameBytes = File.ReadAllBytes(Path.Combine(target, "clip.r3v"))
        ' long0001.jpg is a 4×4 red picture, and frames 2 to 1001 copy it. Each frame of long.r3v
        ' is written as half of the two-frame clip file.
        Dim tiny = Path.Combine(target, "long0001.jpg")
        Picture(Color.Red).Clone(New Rectangle(0, 0, 4, 4), Imaging.PixelFormat.Format24bppRgb).Save(tiny, Imaging.ImageFormat.Jpeg)
        Using recording = File.Create(Path.Combine(target, "long.r3v"))
            For i As Integer = 1 To 1001
                recording.Write(frameBytes, 0, frameBytes.Length \ 2)
                If i > 1 Then File.Copy(tiny, Path.Combine(target, "long" & i.ToString("0000") & ".jpg"))
            Next
        End Using
        Answering(Sub() Click(m, "btnVideoLoad_Click"), Path.Combine(target, "long.r3v") & "|Open")
        ' The long files are removed right after loading, before the assertions run.
        For Each name In Directory.GetFiles(target, "long*")
            File.Delete(name)
        Next
        Assert.Equal(1001, Field(m, "VideoTopicalFrame"))
        m.sbVideo.Value = 1001
        Assert.Equal(New Size(4, 4), m.LivePicture.Size)
        ' VideoDepths of the shared main window is emptied for later tests.
        Array.Clear(m.VideoDepths, 0, m.VideoDepths.Length)
    End Sub

End Class
