' Holds one captured depth frame with its camera pictures and writes them out in several forms.
' The frame arrives in depthsCopy as a row-major array. Each export first copies it into a
' DepthGrid and clips it to MinDistance..MaxDistance, so those fields must be set before any
' button is used. btnSave_Click writes a height-map .dat, the pictures, an optional note and a
' timestamp file, then may call btnSaveR3D_Click and btnSavePLY_Click, whose button Tags record
' whether they already ran. The PLY exports write a shared PLYViewer.ply that btnSavePLY_Click
' copies and btnMeshlabServer_Click passes to an external tool, and each recordset file name is
' built from frm_Monitor's path and recordset number labels.
Imports System.Drawing.Imaging
Imports System.IO
Imports BodyScanV2.Renrotor
Imports BodyScanV2.INI
Imports System.Text
Public Class frm_Record
    ''' <summary>
    ''' Depth frame size in pixels. depthsCopy must hold at least DepthWidth * DepthHeight values,
    ''' and the colour export reads pixels of the shown picture at these same coordinates.
    ''' </summary>
    Public DepthWidth As Integer = 512
    Public DepthHeight As Integer = 424
    Public PictureWidth As Integer = 1920
    Public PictureHight As Integer = 1080
    ''' <summary>
    ''' Flat row-major depth frame: pixel (x, y) sits at index x + y * DepthWidth, so with width 512
    ''' the pixel (3, 2) is element 1027. It is only read in this form, never resized.
    ''' </summary>
    Public depthsCopy() As Int16
    ''' <summary>
    ''' Inclusive depth window; the exports zero every depth outside it. Both start at 0, which
    ''' keeps only zero depths, so they need other values before saving or exporting for any point
    ''' to survive.
    ''' </summary>
    Public MaxDistance As Integer = 0
    Public MinDistance As Integer = 0
    ''' <summary>
    ''' Which thumbnail is shown in imgAnzeige: 1 colour, 2 display, 3 topical, 4 side, 5 podo
    ''' camera, and 0 until one is clicked. Export_PLY_Color applies the SetPoint offset only when
    ''' it is 1.
    ''' </summary>
    Public DisplayPicture As Integer

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_Record_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The convert button is shown unless the PLYSettings key ShowConvertButton is set to
        ' false.
        btnMeshlabServer.Visible = INI_Read_Boolean("PLYSettings", "ShowConvertButton", True)
        If Not INI_Read_Boolean("Settings", "ExpertDisplay", False) Then
        End If
    End Sub

    Private Sub imgAnzeige_Click(ByVal sender As Object, ByVal e As EventArgs) Handles imgAnzeige.Click

    End Sub

    ''' <summary>
    ''' Main save path: exports the clipped depth frame as a text height map, saves the pictures and
    ''' an optional note, and writes a timestamp file. It then offers or runs the R3D and PLY saves
    ''' not yet done, and finally either prepares the next recordset or ends the program, depending
    ''' on INI settings.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim MemoryFileNumber As Integer = FreeFile()
        ' MAX starts high and MIN at 0 so the scan below can lower MAX and raise MIN. Despite the
        ' names, MIN ends as the largest kept depth and MAX as the smallest nonzero one.
        Dim MAX As Integer = &H2710
        Dim MIN As Integer
        MIN = 0
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim Data As String = ""
        Dim DataPath As String
        Dim Path As String = ""
        Dim Pfad As String = ""
        ' VB array bounds are upper bounds, so the grid is one larger than the frame in each
        ' direction; the loops only use 0 to size - 1.
        Dim DepthGrid(DepthWidth, DepthHeight) As Short
        Dim ExportQuality As Integer = INI_Read_Integer("Settings", "ExportQuality", 1) 'Defines how much Points will be Exported (0,1,2)

        ' Unflatten depthsCopy into a 2-D grid so later steps can index by (X, Y) and change
        ' values without touching the shared frame.
        For X = 0 To DepthWidth - 1
            For Y = 0 To DepthHeight - 1
                DepthGrid(X, Y) = depthsCopy(X + Y * DepthWidth)
            Next
        Next

        Me.Cursor = Cursors.WaitCursor

        For X = 0 To DepthWidth - 1
            For Y = 0 To DepthHeight - 1
                ' Out-of-window depths become 0, which later marks them as empty. Example: with a
                ' window of 800..1500, depths 700, 1000 and 1400 become 0, 1000 and 1400, so MIN
                ' ends at 1400 and MAX at 1000.
                If DepthGrid(X, Y) > MaxDistance Or DepthGrid(X, Y) < MinDistance Then DepthGrid(X, Y) = 0
                If DepthGrid(X, Y) > MIN Then MIN = DepthGrid(X, Y)
                If DepthGrid(X, Y) < MAX And DepthGrid(X, Y) <> 0 Then MAX = DepthGrid(X, Y)
            Next Y
        Next X

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        ' Progress is per row, so the bar's maximum is the frame height.
        pbStatus.Maximum = DepthHeight
        pbStatus.Visible = True
        ' lblPath is concatenated directly, so it must end with a directory separator; the result
        ' looks like <path>1_<recordset>_P.dat.
        Path = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_P.dat"
        DataPath = Path
        ' The height map is first written to Measure3D.dat beside the executable and copied to the
        ' recordset path afterwards. btnSaveR3D_Click writes the same scratch file.
        Pfad = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\Measure3D.dat"
        MemoryFileNumber = FreeFile()
        FileOpen(MemoryFileNumber, Pfad, OpenMode.Output)
        ' Quality 0 writes every pixel, 1 every second and 2 every fourth in both directions. Any
        ' other value writes no data but still copies the empty file. Each block starts with a
        ' size line (rows, columns) and a MAX, MIN line.
        Select Case ExportQuality
            Case 0
                PrintLine(MemoryFileNumber, DepthHeight, DepthWidth)
                PrintLine(MemoryFileNumber, MAX, MIN)
                For Y = 0 To DepthHeight - 1
                    pbStatus.Value = Y
                    For X = 0 To DepthWidth - 1
                        If DepthGrid(X, Y) = 0 Then DepthGrid(X, Y) = MIN
                        ' Values are written as MIN minus depth, so the farthest kept depth
                        ' becomes 0 and nearer points grow. Empty pixels are set to MIN first and
                        ' so also write 0. With MIN 1400, a depth of 1000 writes 400.
                        Print(MemoryFileNumber, MIN - DepthGrid(X, Y))
                    Next X
                Next Y
            Case 1
                ' Rows 1, 3, ..., 423 and columns 0, 2, ..., 510 give 212 by 256 samples, matching
                ' Int(424 / 2) and Int(512 / 2) in the header.
                PrintLine(MemoryFileNumber, Int(DepthHeight / 2), Int(DepthWidth / 2))
                PrintLine(MemoryFileNumber, MAX, MIN)
                For Y = 1 To DepthHeight - 1 Step 2
                    pbStatus.Value = Y
                    For X = 0 To DepthWidth - 1 Step 2
                        If DepthGrid(X, Y) = 0 Then DepthGrid(X, Y) = MIN
                        Print(MemoryFileNumber, MIN - DepthGrid(X, Y))
                    Next X
                Next Y
            Case 2 'Every forth pixel will be saved
                ' Rows 1, 5, ..., 421 and columns 0, 4, ..., 508 give 106 by 128 samples, matching
                ' the header's Int(424 / 4) and Int(512 / 4).
                PrintLine(MemoryFileNumber, Int(DepthHeight / 4), Int(DepthWidth / 4))
                PrintLine(MemoryFileNumber, MAX, MIN)
                For Y = 1 To DepthHeight - 1 Step 4
                    pbStatus.Value = Y
                    For X = 0 To DepthWidth - 1 Step 4
                        If DepthGrid(X, Y) = 0 Then DepthGrid(X, Y) = MIN
                        Print(MemoryFileNumber, MIN - DepthGrid(X, Y))
                    Next X
                Next Y
        End Select

        ' FileClose with no argument closes every file opened with FileOpen, so the data is
        ' flushed before it is copied.
        FileClose()
        pbStatus.Visible = False
        Try
            ' A failed copy is reported and the save continues with the pictures.
            FileCopy(Pfad, Path)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' The colour and display pictures are always attempted; a missing image makes Save throw
        ' inside the Try, so it is reported rather than stopping the save. The camera pictures are
        ' saved only when present.
        Dim img As Image
        img = imgColor.Image
        Path = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_0_P.jpg"
        Try
            img.Save(Path, Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        img = imgDisplay.Image
        Path = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_1_P.jpg"
        Try
            img.Save(Path, Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If Not imgPodoCam.Image Is Nothing Then
            img = imgPodoCam.Image
            Path = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_PodoCam.jpg"
            Try
                img.Save(Path, Imaging.ImageFormat.Jpeg)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If Not imgSideCam.Image Is Nothing Then
            img = imgSideCam.Image
            Path = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_SideCam.jpg"
            Try
                img.Save(Path, Imaging.ImageFormat.Jpeg)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If INI_Read_Boolean("Settings", "CheckSaveNote", True) Then                       'Wenn Note abgefragt werden soll, Fragebox öffnen
            Dim Note As New frm_Note()
            Dim SNote As String = ""
            ' The note is prefilled with the balance board readings and the measurement grid when
            ' those are in use, so they can be edited before saving.
            If UseBalanceBoard Then
                SNote = SNote & "Front: " & frm_Monitor.lblBBTL.Text & "        " & frm_Monitor.lblBBTR.Text & vbNewLine
                SNote = SNote & "Total:   " & frm_Monitor.lblBBTotal.Text & vbNewLine
                SNote = SNote & "Back : " & frm_Monitor.lblBBBL.Text & "        " & frm_Monitor.lblBBBR.Text & vbNewLine
                SNote = SNote & "COG: Left/Right" & frm_Monitor.cog_horizental.Text & " Front/Back " & frm_Monitor.cog_vertikal.Text & vbNewLine
            End If
            If frm_Monitor.grpMeasure.Visible Then
                SNote = SNote & "LU: " & frm_Monitor.lblLeftUp.Text & " | U: " & frm_Monitor.lblDiffUp.Text & " | RU: " & frm_Monitor.lblRightUp.Text & vbNewLine
                SNote = SNote & "    " & frm_Monitor.lblDiffLeft.Text & "         |          |        " & frm_Monitor.lblDiffRight.Text & vbNewLine
                SNote = SNote & "LD: " & frm_Monitor.lblLeftDown.Text & " | D: " & frm_Monitor.lblDiffDown.Text & " | RD:" & frm_Monitor.lblRightDown.Text & vbNewLine
            End If
            Note.TextBox.Text = SNote
            Note.ShowDialog()
            Data = Trim(Note.TextBox.Text)
            Note = Nothing
            ' Only a non-blank note creates the _Note.txt file; Data is already trimmed.
            If Not Trim(Data) = "" Then
                Path = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_Note.txt"
                MemoryFileNumber = FreeFile()
                FileOpen(MemoryFileNumber, Path, OpenMode.Output)
                PrintLine(MemoryFileNumber, Data)
                FileClose()
            End If
        End If

        ' BodyScanXAnswer.txt beside the executable is overwritten with the current date and time
        ' on every save.
        Path = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\BodyScanXAnswer.txt"
        MemoryFileNumber = FreeFile()
        FileOpen(MemoryFileNumber, Path, OpenMode.Output)
        PrintLine(MemoryFileNumber, Now)
        FileClose()

        Me.Cursor = Cursors.Default
        ' Tag "1" marks this save as done, the same marker the R3D and PLY handlers set on their
        ' own buttons.
        btnSave.BackColor = Color.GreenYellow
        btnSave.Tag = "1"

        'If R3D has not be saved and scan will be end now, save R3D to Client
        If INI_Read_Boolean("Settings", "CheckSaveR3D", True) Then
            ' An empty Tag means btnSaveR3D_Click has not run for this form. The question is
            ' governed by the AskBeforePLY key, the same key used for the PLY question below.
            If btnSaveR3D.Tag = "" Then
                If INI_Read_Boolean("Settings", "AskBeforePLY", False) Then
                    If MsgBox("Do you like to save R3D-File to client?", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.Yes Then
                        Call btnSaveR3D_Click(sender, e)
                    End If
                Else
                    Call btnSaveR3D_Click(sender, e)
                End If
            End If
        End If

        'If PLY has not be saved and scan will be end now, save PLY to Client
        If INI_Read_Boolean("Settings", "CheckPLYtoClient", True) Then
            ' Without an existing PLYViewer.ply, btnSavePLY_Click first generates one with
            ' Export_PLY_Color.
            If btnSavePLY.Tag = "" Then
                If INI_Read_Boolean("Settings", "AskBeforePLY", False) Then
                    If MsgBox("Do you like to save PLY-File to client?", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.Yes Then
                        Call btnSavePLY_Click(sender, e)
                    End If
                Else
                    Call btnSavePLY_Click(sender, e)
                End If
            End If

        End If
        ' With MultiMeasurement on, the monitor gets a new recordset number from
        ' Finde_Naechste_Nummer and only this form closes. Otherwise AutoEnd closes both forms and
        ' End stops the process at once. With both off, the form stays open.
        If INI_Read_Boolean("Settings", "MultiMeasurement", True) Then
            frm_Monitor.lblRecordsetNumber.Text = Finde_Naechste_Nummer(frm_Monitor.lblPath.Text)
            Me.Close()
        Else
            If INI_Read_Boolean("Settings", "AutoEnd", True) Then
                Me.Close()
                frm_Monitor.Close()
                End
            End If
        End If


    End Sub

    ''' <summary>
    ''' Shows the depth under the mouse, taking the mouse position as a depth pixel index into
    ''' depthsCopy. The value is divided by 10, so 1234 shows as 123.4 cm. Positions outside the
    ''' array throw and are ignored, and row and column 0 are skipped.
    ''' </summary>
    Private Sub imgAnzeige_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles imgAnzeige.MouseMove
        If Not IsNothing(imgAnzeige.Image) Then
            If e.X > 0 And e.Y > 0 Then
                Try
                    lblDepth.Text = (depthsCopy(e.X + e.Y * DepthWidth) / 10).ToString("0.0") & " cm"
                Catch ex As Exception
                End Try


            End If
        End If
    End Sub

    Private Sub btnExportPLY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportPLY.Click
        Export_PLY()
    End Sub

    ''' <summary>
    ''' Writes the clipped frame as an ASCII PLY point cloud without colour to PLYViewer.ply, in the
    ''' configured viewer folder or in the startup folder when that folder is missing, then passes
    ''' the file to StartMeshLab.
    ''' </summary>
    Private Sub Export_PLY()
        Dim lEinheitWir As Double = 0.0021
        Dim lRandMin As Integer = -10
        ' With CRLF, lines are tab-separated and ended by PrintLine. Otherwise fields are
        ' space-separated and each line ends with a bare line feed.
        Dim lCRLF As Boolean = INI_Read_Boolean("PLYSettings", "CRLF", True)
        Dim pFileName As String = ""
        Dim file As Integer = 0

        Me.Cursor = Cursors.WaitCursor

        Dim x As Integer
        Dim y As Integer
        Dim lX As Int16
        Dim lY As Int16
        Dim lZ As Int16
        Dim lCounter As Integer = 0
        Dim DepthGrid(DepthWidth, DepthHeight) As Short

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                DepthGrid(x, y) = depthsCopy(x + y * DepthWidth)
            Next
        Next

        ' The first pass zeros out-of-window pixels and counts the rest. The header's vertex count
        ' comes from this count, so it must use the same test as the write pass, which keeps every
        ' pixel still above 0.
        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                If DepthGrid(x, y) <= MaxDistance And DepthGrid(x, y) >= MinDistance And DepthGrid(x, y) > 0 Then
                    lCounter = lCounter + 1
                Else
                    DepthGrid(x, y) = 0
                End If
            Next
        Next

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        pbStatus.Maximum = DepthHeight
        pbStatus.Visible = True

        pFileName = INI_Read_String("PLYSettings", "PLYViewerPath", "")
        If Not Directory.Exists(pFileName) Then
            pFileName = Application.StartupPath
        End If

        pFileName = pFileName & IO.Path.DirectorySeparatorChar & "PLYViewer.ply"

        file = FreeFile()
        FileOpen(file, pFileName, OpenMode.Output)


        If lCRLF Then
            PrintLine(file, "ply")
            PrintLine(file, "format ascii 1.0")
            PrintLine(file, "comment Created by Renrotor v" & Application.ProductVersion)
            PrintLine(file, "element vertex " & lCounter.ToString())
            PrintLine(file, "property float x")
            PrintLine(file, "property float y")
            PrintLine(file, "property float z")
            PrintLine(file, "end_header")

        Else
            Print(file, "ply" & vbLf)
            Print(file, "format ascii 1.0" & vbLf)
            Print(file, "comment Created by Renrotor v" & Application.ProductVersion & vbLf)
            Print(file, "element vertex " & lCounter.ToString() & vbLf)
            Print(file, "property float x" & vbLf)
            Print(file, "property float y" & vbLf)
            Print(file, "property float z" & vbLf)
            Print(file, "end_header" & vbLf)
        End If

        ' Writes in row order. Each vertex line is lY, lX, lZ, so the first column comes from the
        ' horizontal pixel position and the second from the vertical one.
        For y = 0 To DepthHeight - 1
            pbStatus.Value = y
            For x = 0 To DepthWidth - 1

                If DepthGrid(x, y) > 0 Then

                    lZ = DepthGrid(x, y)
                    ' Depth scaled by 0.0021 around the grid centre. Example: y = 100, depth 1010
                    ' gives (212 - 100) * 1000 * 0.0021 = 235.2, and CShort rounds it to 235.
                    ' Height's centre pairs with y and width's centre with x.
                    lX = CShort(((DepthHeight \ 2) - y) * (lZ + lRandMin) * lEinheitWir)
                    lY = CShort(((x - (DepthWidth \ 2)) * (lZ + lRandMin) * lEinheitWir))
                    ' The flip checkbox mirrors the cloud left to right by negating the horizontal
                    ' coordinate.
                    If chkFlipPLY.Checked Then lY = -lY

                    lZ = FormatNumber(lZ, 2)
                    lY = FormatNumber(lY, 2)
                    lX = FormatNumber(lX, 2)
                    ' Commas become dots so the ASCII PLY numbers keep a dot decimal separator
                    ' under cultures that use a comma.
                    Dim lZStr As String = Replace(lZ.ToString(), ",", ".")
                    Dim lXStr As String = Replace(lX.ToString(), ",", ".")
                    Dim lYStr As String = Replace(lY.ToString(), ",", ".")
                    If lCRLF Then
                        PrintLine(file, String.Format("{0}" & vbTab & "{1}" & vbTab & "{2}", lYStr, lXStr, lZStr))
                    Else
                        Print(file, String.Format("{0}" & " " & "{1}" & " " & "{2}", lYStr, lXStr, lZStr) & vbLf)
                    End If
                End If
            Next
        Next

        ' Two empty lines follow the last vertex.
        If lCRLF Then
            PrintLine(file, "")
            PrintLine(file, "")
        Else
            Print(file, vbLf)
            Print(file, vbLf)
        End If
        FileClose()
        pbStatus.Visible = False
        Me.Cursor = Cursors.Default
        StartMeshLab(pFileName)
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Same as Export_PLY but adds a red, green and blue value per vertex, taken from the picture
    ''' currently shown in imgAnzeige; lZ is a Long here.
    ''' </summary>
    Private Sub Export_PLY_Color()
        Dim lEinheitWir As Double = 0.0021
        Dim lRandMin As Integer = -10
        Dim lCRLF As Boolean = INI_Read_Boolean("PLYSettings", "CRLF", True)
        Dim pFileName As String = ""
        Dim file As Integer = 0

        Me.Cursor = Cursors.WaitCursor

        Dim bmpDisplay As Bitmap

        Dim pPixelColor As Color

        Dim x As Integer
        Dim y As Integer
        Dim lX As Int16
        Dim lY As Int16
        Dim lZ As Long
        Dim lCounter As Integer = 0
        Dim DepthGrid(DepthWidth, DepthHeight) As Short

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                DepthGrid(x, y) = depthsCopy(x + y * DepthWidth)
            Next
        Next

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                If DepthGrid(x, y) <= MaxDistance And DepthGrid(x, y) >= MinDistance And DepthGrid(x, y) > 0 Then
                    lCounter = lCounter + 1
                Else
                    DepthGrid(x, y) = 0
                End If
            Next
        Next

        ' The shown image is copied into a Bitmap for GetPixel and disposed at the end. It must be
        ' at least DepthWidth by DepthHeight pixels, since pixels are read at depth coordinates.
        bmpDisplay = New Bitmap(imgAnzeige.Image)

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        pbStatus.Maximum = DepthHeight
        pbStatus.Visible = True

        pFileName = INI_Read_String("PLYSettings", "PLYViewerPath", "")
        If Not Directory.Exists(pFileName) Then
            pFileName = Application.StartupPath
        End If

        pFileName = pFileName & IO.Path.DirectorySeparatorChar & "PLYViewer.ply"

        file = FreeFile()
        FileOpen(file, pFileName, OpenMode.Output)


        If lCRLF Then
            PrintLine(file, "ply")
            PrintLine(file, "format ascii 1.0")
            PrintLine(file, "comment Created by Renrotor v" & Application.ProductVersion)
            PrintLine(file, "element vertex " & lCounter.ToString())
            PrintLine(file, "property float x")
            PrintLine(file, "property float y")
            PrintLine(file, "property float z")
            PrintLine(file, "property uchar red")
            PrintLine(file, "property uchar green")
            PrintLine(file, "property uchar blue")
            PrintLine(file, "end_header")

        Else
            Print(file, "ply" & vbLf)
            Print(file, "format ascii 1.0" & vbLf)
            Print(file, "comment Created by Renrotor v" & Application.ProductVersion & vbLf)
            Print(file, "element vertex " & lCounter.ToString() & vbLf)
            Print(file, "property float x" & vbLf)
            Print(file, "property float y" & vbLf)
            Print(file, "property float z" & vbLf)
            Print(file, "property uchar red" & vbLf)
            Print(file, "property uchar green" & vbLf)
            Print(file, "property uchar blue" & vbLf)
            Print(file, "end_header" & vbLf)
        End If

        For y = 0 To DepthHeight - 1
            pbStatus.Value = y
            For x = 0 To DepthWidth - 1

                If DepthGrid(x, y) > 0 Then

                    lZ = DepthGrid(x, y)
                    lX = CShort(((DepthHeight \ 2) - y) * (lZ + lRandMin) * lEinheitWir)
                    If chkFlipPLY.Checked Then
                        lY = CShort(-((x - (DepthWidth \ 2)) * (lZ + lRandMin) * lEinheitWir))
                    Else
                        lY = CShort(((x - (DepthWidth \ 2)) * (lZ + lRandMin) * lEinheitWir))
                    End If
                    'Farbcode aus Bild auswählen

                    lZ = FormatNumber(lZ, 2)
                    lY = FormatNumber(lY, 2)
                    lX = FormatNumber(lX, 2)
                    Dim lZStr As String = Replace(lZ.ToString(), ",", ".")
                    Dim lXStr As String = Replace(lX.ToString(), ",", ".")
                    Dim lYStr As String = Replace(lY.ToString(), ",", ".")
                    ' For any picture other than the colour one, the pixel at the same (x, y) is
                    ' used. For the colour picture, the position is shifted by SetPoint's X and Y
                    ' differences. If the shifted position falls outside the frame or on row or
                    ' column 0, pPixelColor keeps the previous vertex's colour, or 0, 0, 0 for the
                    ' first vertex.
                    If DisplayPicture <> 1 Then
                        pPixelColor = bmpDisplay.GetPixel(x, y)
                    Else
                        Dim lXTemp As Integer = x + SetPoint.XDifference
                        Dim lYTemp As Integer = y + SetPoint.YDifference
                        If lXTemp < DepthWidth And lXTemp > 0 And lYTemp < DepthHeight And lYTemp > 0 Then
                            pPixelColor = bmpDisplay.GetPixel(lXTemp, lYTemp)
                        End If
                    End If
                    If lCRLF Then
                        ' Vertex lines are lY, lX, lZ, then R, G and B as integers from 0 to 255,
                        ' matching the header's uchar properties.
                        PrintLine(file, String.Format("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}", lYStr, lXStr, lZStr, pPixelColor.R, pPixelColor.G, pPixelColor.B))
                    Else
                        Print(file, String.Format("{0}" & " " & "{1}" & " " & "{2}" & " " & "{3}" & " " & "{4}" & " " & "{5}", lYStr, lXStr, lZStr, pPixelColor.R, pPixelColor.G, pPixelColor.B) & vbLf)
                    End If
                End If
            Next
        Next

        If lCRLF Then
            PrintLine(file, "")
            PrintLine(file, "")
        Else
            Print(file, vbLf)
            Print(file, vbLf)
        End If
        FileClose()
        bmpDisplay.Dispose()
        pbStatus.Visible = False
        Me.Cursor = Cursors.Default
        StartMeshLab(pFileName)
        Me.Refresh()
    End Sub
    Private Sub btnExportNOMODIFY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportNOMODIFY.Click
        Export_PLY_Color()
    End Sub

    ''' <summary>
    ''' Each thumbnail click shows its picture in imgAnzeige and records its code in DisplayPicture
    ''' for the colour export.
    ''' </summary>
    Private Sub imgTopical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgTopical.Click
        imgAnzeige.Image = imgTopical.Image
        DisplayPicture = 3
    End Sub

    Private Sub imgDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgDisplay.Click
        imgAnzeige.Image = imgDisplay.Image
        DisplayPicture = 2
    End Sub

    Private Sub imgColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles imgColor.Click
        imgAnzeige.Image = imgColor.Image
        DisplayPicture = 1
    End Sub

    ''' <summary>
    ''' Copies PLYViewer.ply to the recordset as _P.ply, creating it with Export_PLY_Color only when
    ''' it does not exist. An existing file is copied as is, whichever export wrote it.
    ''' </summary>
    Private Sub btnSavePLY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePLY.Click
        Dim pFileNameClient As String = ""
        Dim pFileName As String = INI_Read_String("PLYSettings", "PLYViewerPath", "")
        If Not Directory.Exists(pFileName) Then
            pFileName = Application.StartupPath
        End If

        pFileName = pFileName & "\PLYViewer.ply"
        pFileNameClient = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_P.ply"
        If Not File.Exists(pFileName) Then
            Export_PLY_Color()
        End If

        FileCopy(pFileName, pFileNameClient)
        btnSavePLY.BackColor = Color.GreenYellow
        btnSavePLY.Tag = "1"
    End Sub

    ''' <summary>
    ''' Writes the R3D data through CompareSave into the shared Measure3D.dat and copies it to the
    ''' recordset with the .r3d extension. It then saves the colour picture and the currently shown
    ''' picture as _P1.jpg and _P2.jpg.
    ''' </summary>
    Private Sub btnSaveR3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveR3D.Click
        Dim pFileNameClient As String = Trim(frm_Monitor.lblPath.Text) & "1_" & Trim(frm_Monitor.lblRecordsetNumber.Text) & "_P"
        Dim pFileNameServer As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\Measure3D.dat"
        Dim img As Image = imgColor.Image

        Cursor.Current = Cursors.WaitCursor

        pbStatus.Minimum = 0
        pbStatus.Value = 0
        pbStatus.Maximum = DepthHeight
        pbStatus.Visible = True

        CompareSave(depthsCopy, MinDistance, MaxDistance, pFileNameServer, pbStatus)

        FileCopy(pFileNameServer, pFileNameClient & ".r3d")

        ' Value drops to 1 while Maximum is still DepthHeight, so both assignments stay in range
        ' as the bar is reused for the two picture saves.
        pbStatus.Value = 1
        pbStatus.Maximum = 2

        img = imgColor.Image
        Try
            img.Save(pFileNameClient & "1.jpg", Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        pbStatus.Value = 2
        img = imgAnzeige.Image
        Try
            img.Save(pFileNameClient & "2.jpg", Imaging.ImageFormat.Jpeg)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        pbStatus.Visible = False
        Cursor.Current = Cursors.Default
        btnSaveR3D.BackColor = Color.GreenYellow
        btnSaveR3D.Tag = "1"

    End Sub

    ''' <summary>
    ''' Runs the external program named by PLYServerEXE on PLYViewer.ply with -o, -s and -om values
    ''' taken from the INI, and waits for it to finish. Afterwards it can open the exported file
    ''' with StartMeshLab.
    ''' </summary>
    Private Sub btnMeshlabServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeshlabServer.Click
        Dim pFileNameServer As String = INI_Read_String("PLYSettings", "PLYViewerPath", "")
        Dim pFileNameClient As String = INI_Read_String("PLYSettings", "PLYServerEXE", "")
        Dim pFileNameScript As String = INI_Read_String("PLYSettings", "PLYServerScript", "")
        Dim pFileNameExport As String = INI_Read_String("PLYSettings", "PLYServerExport", "")
        Dim pFileNameExportParameter As String = INI_Read_String("PLYSettings", "PLYServerExportParameter", "")
        Dim pFileName As String = INI_Read_String("PLYSettings", "PLYViewerPath", "")
        Dim lShellString As String = ""
        If Not Directory.Exists(pFileName) Then
            pFileName = Application.StartupPath
        End If
        pFileName = pFileName & IO.Path.DirectorySeparatorChar & "PLYViewer.ply"

        ' A missing input is only reported; the external program is still started.
        If Not File.Exists(pFileName) Then
            MsgBox(pFileName & " not found", MsgBoxStyle.Exclamation, "Renrotor")
        End If

        ' Only the input path is quoted, so the other INI values must not contain spaces unless
        ' they carry their own quotes.
        lShellString = "-i """ & pFileName & """ -o " & pFileNameExport & " -s " & pFileNameScript & " -om " & pFileNameExportParameter
        Dim _procCmd As New Process
        _procCmd.StartInfo.FileName = pFileNameClient
        _procCmd.StartInfo.Arguments = lShellString
        Try
            _procCmd.Start()
            _procCmd.WaitForExit()
            _procCmd.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        If MsgBox("Do you like to start 3D Display now?", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.Yes Then
            StartMeshLab(pFileNameExport)
        End If

    End Sub

    Private Sub lblDepth_Click(sender As Object, e As EventArgs) Handles lblDepth.Click

    End Sub

    Private Sub imgSideCam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgSideCam.Click
        imgAnzeige.Image = imgSideCam.Image
        DisplayPicture = 4
    End Sub

    Private Sub imgPodoCam_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgPodoCam.Click
        imgAnzeige.Image = imgPodoCam.Image
        DisplayPicture = 5
    End Sub
End Class
