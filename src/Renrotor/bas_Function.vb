' Helpers for depth frames of DepthWidth by DepthHeight values stored in flat Short arrays, where
' the value for column x and row y sits at x + y * DepthWidth. The helpers range-filter, smooth
' and average frames; mirror and flip them; project them into a gap-filled 2D array; render them
' as colored bitmaps; save and load them as text; and convert pixels to spatial coordinates. State
' lives in module fields. CreateKaliArray and CompareLoad set ExportMinZ and ExportMaxZ, which
' CreateKaliPicture style 1 reads. LoopCount sizes the frame-averaging ring buffers, and the
' RealWorld functions write their result into GetXYZ. A small character-shift cipher, a PLY viewer
' launcher, a file-number finder and an image crop helper complete the module.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Namespace Renrotor
Module bas_Function

    'Kali
    Public LoopCount As Integer

    'Allgemein
    Public DepthWidth As Integer = 512
    ''' <summary>
    ''' Every flat-array loop and index in this module uses these two fields as the frame size, so
    ''' arrays passed in must hold at least DepthWidth * DepthHeight values.
    ''' </summary>
    Public DepthHeight As Integer = 424
    Public PictureWidth As Integer = 1920
    Public PictureHight As Integer = 1080

    'Mirror Flip
    Public Mirror As Boolean
    Public Flip As Boolean

    'Speed_measurement
    Public SpeedLoop_FrameReady As Integer
    Public SpeedLoop_Depths As Integer
    Public SpeedLoop_Combine As Integer

    'PictureDrawLine
    Public PictureDrawLineCenterX As Integer
    Public PictureDrawLineCenterY As Integer

    Public diet_bmi As String
    Public diet_kg As String
    Public diet_height As String
    Public UseBalanceBoard As Boolean

    Public load_measurement As Boolean
    ''' <summary>
    ''' Used only by CreateKaliArray: this offset is added to each depth before projection, and
    ''' scaleFactor is multiplied in with it.
    ''' </summary>
    Public Const minDistancePLY As Integer = -10
    Public Const scaleFactor As Double = 0.0021
    Public MinDistanceThreshold As Integer
    Public MaxDistanceThreshold As Integer

    Public SetPosition As Integer

    Public diet_insoles As Boolean

    Public UseSmoothing As Boolean

    Public frm_Combine_IsVisible As Boolean
    Public frm_Vollbild_IsVisible As Boolean

    ''' <summary>
    ''' Holds a depth range that CreateKaliArray sets as tenfold depths and CompareLoad sets from a
    ''' file header; CreateKaliPicture style 1 reads it as the color range.
    ''' </summary>
    Public ExportMinZ As Short
    Public ExportMaxZ As Short

    ''' <summary>
    ''' Maps value linearly from red_value (0) to blue_value (1023), then picks one of four 256-wide
    ''' bands running red, yellow, green, aqua and blue. Negative values are first raised to 0.
    ''' CreateKaliPicture passes red_value = range + 1 and blue_value = 0, which reverses the scale:
    ''' for a range of 100, a value of 0 gives 1023 (blue), and a value of 50 gives Int(1023 * 50 /
    ''' 100) = 511, which is green.
    ''' </summary>
    Function MapRainbowColor(ByVal value As Single, ByVal red_value As Single, ByVal _
        blue_value As Single) As System.Drawing.Color
        Dim red, green, blue As Integer

        ' Convert into a value between 0 and 1023.
        Dim int_value As Integer
        If value < 0 Then
            value = 0
        End If
        ' Int floors the scaled value before the band is chosen, so each band covers exactly 256
        ' whole steps.
        int_value = CType(Int(1023 * (value - red_value) / (blue_value - red_value)), Integer)

        If int_value < 0 Then int_value = 0

        ' Map different color bands.
        If int_value < 256 Then
            ' Red to yellow. (255, 0, 0) to (255, 255, 0).
            red = 255
            green = int_value
            blue = 0
        ElseIf int_value < 512 Then
            ' Yellow to green. (255, 255, 0) to (0, 255, 0).
            int_value -= 256
            red = 255 - int_value
            green = 255
            blue = 0
        ElseIf int_value < 768 Then
            ' Green to aqua. (0, 255, 0) to (0, 255, 255).
            int_value -= 512
            red = 0
            green = 255
            blue = int_value
        Else
            ' Aqua to blue. (0, 255, 255) to (0, 0, 255).
            int_value -= 768
            red = 0
            green = 255 - int_value
            blue = 255
        End If

        Return Color.FromArgb(red, green, blue)
    End Function

    'Abstand_Array_Smooth
    Function Smooth(ByVal sMatrix() As Short, ByVal sMin As Short, ByVal sMax As Short, _
                                             ByVal sPercentage As Single) As System.Array
        ' Walks every column except column 0, going top to bottom and comparing each value a with
        ' the value c directly above it. When both are inside sMin..sMax and a exceeds c by more
        ' than sPercentage per mille, a becomes their mean. For example, with sPercentage 50 and c
        ' = 1000 the limit is 1050, so a = 1100 becomes 1050. The array is changed in place and
        ' also returned.
        Dim x As Integer
        Dim y As Integer

        Dim a As Short
        Dim c As Short

        Dim found As Integer

        For x = 1 To (DepthWidth - 1)
            For y = 1 To (DepthHeight - 1)

                c = sMatrix(x + (y - 1) * DepthWidth)
                a = sMatrix(x + (y) * DepthWidth)

                'Punkt in min. Werte?
                If (a <= sMax And a >= sMin) Then
                    If (c <= sMax And c >= sMin) Then

                        'Punkt zur max. Disanzänderung?
                        If (a > c * (1000 + sPercentage) / 1000) Then
                            ' Because the write is in place and y runs downward, a lowered value
                            ' becomes the c for the next row, so a single step can spread down the
                            ' column.
                            sMatrix(x + (y) * DepthWidth) = ((a + c) / 2)
                            found += 1
                        End If
                    End If
                End If

            Next y
        Next x

        Smooth = sMatrix
        ' A message box shows the number of changed points only when at least one was changed.
        If found > 0 Then MsgBox(found)
    End Function

    'CreateKaliArray
    Public Structure SetPointStructure
        Dim XDifference As Integer
        Dim YDifference As Integer
        Dim XPicture As Integer
        Dim YPicture As Integer
        Dim XDepths As Integer
        Dim YDepths As Integer
    End Structure
    ''' <summary>
    ''' Module-wide instance of the structure; nothing in this module reads or writes it.
    ''' </summary>
    Public SetPoint As SetPointStructure


    ''' <summary>
    ''' Builds a 2D array in two passes over the frame. The first pass keeps depths inside
    ''' fMinDistance..fMaxDistance, zeros the rest, and records the ranges of the projected
    ''' coordinates. The second pass allocates an array just large enough for those ranges and
    ''' writes the tenfold depth at each projected cell. Two gap-filling sweeps follow, one
    ''' horizontal and one vertical. Returns Nothing for a null input or when no point is in range.
    ''' Sets ExportMinZ and ExportMaxZ to the range of the tenfold depths.
    ''' </summary>
    Function CreateKaliArray(ByVal fDepths() As Short, ByVal fMinDistance As Integer, ByVal fMaxDistance As Integer) As System.Array
        Dim SortArray(,) As Short

        Dim SuccessOK As Boolean

        Dim x As Integer
        Dim y As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim i As Integer

        If IsNothing(fDepths) = True Then
            Return Nothing
        End If

        Dim datDistanceAdjustment As Integer = minDistancePLY
        Dim datPosMapScale As Double = scaleFactor
        Dim PointCount As Integer = 0
        'ermittel nun die grössten bei berechnnung auftretenden Werte
        Dim maxx As Integer = 0
        Dim minx As Integer = Short.MaxValue

        Dim maxy As Integer = 0
        Dim miny As Integer = 1000

        Dim maxz As Integer = 0
        Dim minz As Integer = 1000

        Dim SizeXY As Integer = 0
        Dim SizeZ As Integer = 0

        ' This 2D copy lets both passes address pixels as (x, y). Out-of-range pixels are zeroed
        ' here, which lets the second pass test for non-zero.
        Dim Depths(DepthWidth, DepthHeight) As Short

        Dim z As Short = 0

        Dim scaledX As Short = 0
        Dim scaledY As Short = 0

        'Auslesen der brauchbaren Werte und reduzieren der zuverarbeitenden punkte durch Entzerrung

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1

                Depths(x, y) = fDepths(x + y * DepthWidth)
            Next y
        Next x

        For y = 0 To DepthHeight - 1
            For x = 0 To DepthWidth - 1

                If Depths(x, y) <= fMaxDistance And Depths(x, y) >= fMinDistance Then

                    PointCount += 1

                    'Tiefenschärferechnung
                    z = Depths(x, y)

                    ' Both passes must compute scaledX and scaledY with the same formula, because
                    ' pass two uses the ranges found here as array offsets. Example: x 300, z 1000
                    ' gives (300 - 256) * 990 * 0.0021 = 91.48, stored as 91 in the Short, then
                    ' 910 after the tenfold step.
                    scaledY = ((DepthHeight \ 2) - y) * (z + datDistanceAdjustment) * datPosMapScale
                    scaledX = (x - (DepthWidth \ 2)) * (z + datDistanceAdjustment) * datPosMapScale

                    z = Int(z * 10)
                    scaledX = Int(scaledX * 10)
                    scaledY = Int(scaledY * 10)

                    ' By the code, minz/maxz track the vertical projection scaledY, miny/maxy
                    ' track the horizontal projection scaledX, and minx/maxx track the tenfold
                    ' depth z.
                    If scaledY < minz Then minz = scaledY
                    If scaledY > maxz Then maxz = scaledY

                    If scaledX < miny Then miny = scaledX
                    If scaledX > maxy Then maxy = scaledX

                    If z < minx Then minx = z
                    If z > maxx Then maxx = z

                Else 'nicht messen in pic verwesnden 
                    Depths(x, y) = 0

                End If

            Next x
        Next y


        ' SizeXY is the span of scaledX and becomes the first dimension; SizeZ is the span of
        ' scaledY and becomes the second.
        SizeXY = maxy - miny
        SizeZ = maxz - minz


        'erstellen array mit der enttsprechenden grösse 
        If SizeXY = -1000 And SizeZ = -1000 Then
            ' With no point in range the start values remain (max 0, min 1000), so both spans are
            ' exactly -1000; this is the empty-frame exit.
            Return Nothing
        End If
        ReDim SortArray(SizeXY, SizeZ)
        For y = 0 To DepthHeight - 1
            For x = 0 To DepthWidth - 1

                If Depths(x, y) > 0 Then

                    z = Depths(x, y)

                    scaledY = ((DepthHeight \ 2) - y) * (z + datDistanceAdjustment) * datPosMapScale
                    scaledX = (x - (DepthWidth \ 2)) * (z + datDistanceAdjustment) * datPosMapScale

                    z = Int(z * 10)
                    scaledX = Int(scaledX * 10)
                    scaledY = Int(scaledY * 10)

                    ' Subtracting the minimums makes the indices start at 0. The second index is
                    ' reversed so that larger scaledY, higher in the frame, lands at lower row
                    ' indices. When two pixels project to the same cell, the one visited later in
                    ' row order wins.
                    SortArray(scaledX - miny, SizeZ - (scaledY - minz)) = z

                End If
            Next x
        Next y


        'Glätung 1 Punkte abgleichen mit werten in der Nähe

        i = 0
        ' A zero cell is filled only if a non-zero value lies within the next 7 cells, so small
        ' holes inside a shape close while the empty margin around the shape stays zero.
        Dim glaettungswert As Integer = 7

        For y = 1 To UBound(SortArray, 2) - 1

            For x = 1 To UBound(SortArray, 1) - 1

                If SortArray(x, y) = 0 Then
                    i = x + glaettungswert
                    If i > UBound(SortArray, 1) - 1 Then i = UBound(SortArray, 1) - 1

                    For x2 = x + 1 To i

                        If SortArray(x2, y) > 0 Then
                            SuccessOK = True
                            Exit For
                        End If
                    Next x2
                    If SuccessOK = True Then
                        ' The fill copies the previous cell, which may itself have been filled
                        ' just before, so a hole up to the window size takes the value on its left
                        ' or top edge.
                        SortArray(x, y) = SortArray(x - 1, y)
                        SuccessOK = False
                    End If
                End If
            Next x
        Next y

        ' The second sweep runs down each column and closes holes the horizontal sweep left,
        ' copying the value from the cell above.
        For x = 1 To UBound(SortArray, 1) - 1


            For y = 1 To UBound(SortArray, 2) - 1
                If SortArray(x, y) = 0 Then
                    i = y + glaettungswert
                    If i > UBound(SortArray, 2) - 1 Then i = UBound(SortArray, 2) - 1

                    For y2 = y + 1 To i

                        If SortArray(x, y2) > 0 Then
                            SuccessOK = True
                            Exit For
                        End If
                    Next y2
                    If SuccessOK = True Then
                        SortArray(x, y) = SortArray(x, y - 1)
                        SuccessOK = False
                    End If
                End If
            Next y
        Next x


        ' The exported range is the tenfold depth range, not the projected coordinate ranges.
        ExportMaxZ = maxx
        ExportMinZ = minx

        Return SortArray

    End Function

    ''' <summary>
    ''' Paints a DepthWidth by DepthHeight bitmap from a flat array and shows it in fPictureBox,
    ''' replacing its image. Zero cells are never painted. Style 1 colors each value with
    ''' MapRainbowColor over the module's ExportMinZ..ExportMaxZ. Style 2 shows negative values in
    ''' red scaled to |fExportMinZ| and positive values in green scaled to fExportMaxZ, both clamped
    ''' at 255. Any other Style paints nothing. Returns False only for a null array.
    ''' </summary>
    Function CreateKaliPicture(ByVal fKaliArray() As Short, ByVal fPictureBox As PictureBox, ByVal fExportMinZ As Integer, ByVal fExportMaxZ As Integer, ByVal Style As Integer) As Boolean
        Dim b As Bitmap
        Dim Farbvariable As Integer
        Dim x As Integer
        Dim y As Integer

        If IsNothing(fKaliArray) = True Then
            Return False
        End If

        b = New Bitmap(DepthWidth, DepthHeight, Imaging.PixelFormat.Format24bppRgb)

        For y = 0 To DepthHeight - 1
            For x = 0 To DepthWidth - 1
                If fKaliArray(x + y * DepthWidth) <> 0 Then
                    Select Case Style
                        Case 1
                            ' The value is shifted by ExportMinZ so that the color scale starts at
                            ' 0, and the range is passed reversed. See MapRainbowColor for how
                            ' this orders the colors.
                            b.SetPixel(x, y, MapRainbowColor(CShort(fKaliArray(x + y * DepthWidth) - ExportMinZ), ExportMaxZ - ExportMinZ + 1, 0))

                        Case 2
                            Farbvariable = Math.Abs(fKaliArray(x + y * DepthWidth))
                            If (fKaliArray(x + y * DepthWidth) < 0) Then
                                Farbvariable = (255 / Math.Abs(fExportMinZ)) * Farbvariable
                                If Farbvariable > 255 Then Farbvariable = 255
                                b.SetPixel(x, y, System.Drawing.Color.FromArgb(Farbvariable, 0, 0))

                            Else
                                ' Example: with fExportMaxZ 100, a value of 40 gives 255 / 100 *
                                ' 40 = 102 green; with values above fExportMaxZ the result exceeds
                                ' 255 and is clamped.
                                Farbvariable = (255 / fExportMaxZ) * Farbvariable
                                If Farbvariable > 255 Then Farbvariable = 255
                                b.SetPixel(x, y, System.Drawing.Color.FromArgb(0, Farbvariable, 0))

                            End If

                    End Select

                End If

            Next x
        Next y

        fPictureBox.Image = b
        fPictureBox.Invalidate()

        Return True
    End Function

    'Vergleich_Speichern

    Function CompareSave(ByVal Field() As Short, ByVal fExportMinZ As Integer, ByVal fExportMaxZ As Integer, ByVal Dateiname As String, ByVal pbbar As ProgressBar) As Boolean

        ' Writes a text file through the VB file-number API. The first line holds the width and
        ' height, the second the min and max divided by 10, and after that every cell multiplied
        ' by 10 in row order. CompareLoad reads this layout back in the same field order. The
        ' progress bar advances once per row and is hidden at the end.
        Dim Dateinummer As Integer
        Dateinummer = FreeFile()

        FileOpen(Dateinummer, Dateiname, OpenMode.Output)

        PrintLine(Dateinummer, DepthWidth, DepthHeight)
        PrintLine(Dateinummer, fExportMinZ / 10, fExportMaxZ / 10)

        pbbar.Value = 0
        pbbar.Maximum = DepthHeight
        pbbar.Visible = True

        For y As Integer = 0 To DepthHeight - 1
            pbbar.Value = y
            For x As Integer = 0 To DepthWidth - 1
                Print(Dateinummer, Int(Field(x + y * DepthWidth) * 10))
            Next x
        Next y

        ' FileClose with no argument closes every file opened with FileOpen, not only this one.
        FileClose()

        pbbar.Visible = False

        Return True

    End Function

    'Vergleich_Laden
    Function Textdatei_Laden(ByVal Dateiname As String) As String
        ' Reads the file field by field with Input and joins the fields with line breaks, so
        ' commas in the file also start new lines. A missing file returns a "not found" message as
        ' the text instead of raising an error.
        Dim dateihandle As Integer
        Dim zeile As String = ""
        Dim text As String = ""

        If File.Exists(Dateiname) Then
            dateihandle = FreeFile()
            FileOpen(dateihandle, Dateiname, OpenMode.Input)

            While Not EOF(dateihandle)
                Input(dateihandle, zeile)
                text &= (zeile & vbNewLine)

            End While
            FileClose()

            Return text
        Else
            Return Dateiname & " not found"
        End If

    End Function

    ''' <summary>
    ''' Reads the header that CompareSave writes (width, height, min, max), then up to width *
    ''' height values. Each value is scaled by Value / 10 / 100 * Faktor, so a stored 5000 with
    ''' Faktor 100 becomes 500. Reading stops at end of file, leaving the remaining cells 0.
    ''' ExportMinZ and ExportMaxZ are set from the header. A missing file shows a warning and
    ''' returns Nothing.
    ''' </summary>
    Function CompareLoad(ByVal Dateiname As String, ByVal Faktor As Integer, ByVal pbbar As ProgressBar) As Array
        Dim Dateinummer As Integer

        Dim Field() As Short
        Dim Value As Long
        Dim x As Integer
        Dim y As Integer
        Dim sDepthWidth, sDepthHeight As Integer
        Dim sUBound, sLBound As Short

        If File.Exists(Dateiname) Then
            Dateinummer = FreeFile()
            FileOpen(Dateinummer, Dateiname, OpenMode.Input)
            Input(Dateinummer, sDepthWidth)
            Input(Dateinummer, sDepthHeight)
            Input(Dateinummer, sLBound)
            Input(Dateinummer, sUBound)

            ' The array gets one spare element, since VB ReDim takes the upper bound, not the
            ' length.
            ReDim Field(sDepthWidth * sDepthHeight)

            pbbar.Value = 0
            pbbar.Maximum = sDepthHeight
            pbbar.Visible = True

            For y = 0 To sDepthHeight - 1
                pbbar.Value = y
                For x = 0 To sDepthWidth - 1
                    If Not EOF(Dateinummer) Then
                        Input(Dateinummer, Value)
                        ' Rows are placed with the module's DepthWidth as stride, while the loop
                        ' bounds come from the file header.
                        Field(x + y * DepthWidth) = Value / 10 / 100 * Faktor

                    End If
                Next
            Next
            FileClose()

            ExportMaxZ = sUBound
            ExportMinZ = sLBound
            CompareLoad = Field

            pbbar.Visible = False
        Else
            MsgBox(Dateiname & " not found", MsgBoxStyle.Exclamation, "Renrotor")
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Time-averages frames over a ring of LoopCount slots. Each call zeros out-of-range pixels in
    ''' Field, stores the frame in the next slot along with a mask of in-range pixels, then writes
    ''' back, per pixel, the sum of all slots divided by the number of slots where that pixel was in
    ''' range. Example with LoopCount 3: stored 1000, masked 0 and 1010 give 2010 / 2 = 1005. Empty
    ''' slots and masked slots add zero to both sum and count.
    ''' </summary>
    Sub Smooth_Array(ByVal Field() As Short, ByVal min As Double, ByVal max As Double)
        Static Smooth_Array_counter As Integer

        Dim Wert(,) As Double
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        Dim Faktor2 As Integer

        If LoopCount < 2 Then Exit Sub
        ' Static arrays are allocated once, on the first call that passes the LoopCount check,
        ' using the LoopCount and frame size at that moment.
        Static Smooth_Array_temp(DepthWidth, DepthHeight, LoopCount) As Double
        Static Smooth_Array_temp_Mask(DepthWidth, DepthHeight, LoopCount) As Integer
        ReDim Wert(DepthWidth, DepthHeight)

        'neues startdepth bild bereitstellung feld speicherung
        'Crate init
        Smooth_Array_counter += 1
        ' The counter runs from 1 to LoopCount and then wraps, so slot 0 of the third dimension is
        ' never used.
        If Smooth_Array_counter > LoopCount Then Smooth_Array_counter = 1

        x = 0
        y = 0
        z = 0

        'create kali depth picture and writ to xwerte

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1

                If Field(x + y * DepthWidth) < min Or Field(x + y * DepthWidth) > max Then
                    Field(x + y * DepthWidth) = 0
                    Smooth_Array_temp_Mask(x, y, Smooth_Array_counter) = 0
                Else
                    Smooth_Array_temp_Mask(x, y, Smooth_Array_counter) = 1
                End If
                Smooth_Array_temp(x, y, Smooth_Array_counter) = Field(x + y * DepthWidth)
            Next
        Next

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1

                For z = 1 To LoopCount
                    Wert(x, y) = Wert(x, y) + Smooth_Array_temp(x, y, z)
                Next

                Faktor2 = 0
                For z = 1 To LoopCount
                    Faktor2 = Faktor2 + Smooth_Array_temp_Mask(x, y, z)
                Next

                If Faktor2 > 0 Then
                    Field(x + y * DepthWidth) = Wert(x, y) / Faktor2
                Else
                    Field(x + y * DepthWidth) = 0
                End If

            Next
        Next


    End Sub

    ''' <summary>
    ''' Same ring averaging as Smooth_Array, but without a mask: it always divides by LoopCount, so
    ''' zeroed pixels and not-yet-filled slots pull the mean down. Example with LoopCount 3: 1000, 0
    ''' and 1010 give 2010 / 3 = 670.
    ''' </summary>
    Sub Smooth_Array_Save(ByVal Field() As Short, ByVal min As Double, ByVal max As Double)
        Static Smooth_Array_Save_counter As Integer

        Dim Wert(,) As Double
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer

        If LoopCount < 2 Then Exit Sub
        Static Smooth_Array_Save_temp(DepthWidth, DepthHeight, LoopCount) As Double
        ReDim Wert(DepthWidth, DepthHeight)

        'neues startdepth bild bereitstellung feld speicherung
        'Crate init
        Smooth_Array_Save_counter += 1
        If Smooth_Array_Save_counter > LoopCount Then Smooth_Array_Save_counter = 1

        x = 0
        y = 0
        z = 0

        'create kali depth picture and writ to xwerte

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1

                If Field(x + y * DepthWidth) < min Or Field(x + y * DepthWidth) > max Then
                    Field(x + y * DepthWidth) = 0
                End If
                Smooth_Array_Save_temp(x, y, Smooth_Array_Save_counter) = Field(x + y * DepthWidth)
            Next
        Next

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1

                For z = 1 To LoopCount
                    Wert(x, y) = Wert(x, y) + Smooth_Array_Save_temp(x, y, z)
                Next

                Field(x + y * DepthWidth) = Wert(x, y) / LoopCount

            Next
        Next
    End Sub


    ''' <summary>
    ''' Runs the PLY viewer named in the INI with the file as its argument and blocks until the
    ''' viewer exits. The user is asked first only when AutoDisplayPLY is off, and answering No
    ''' returns without starting anything. A start failure is shown in a message box instead of
    ''' being raised.
    ''' </summary>
    Sub StartMeshLab(ByVal Command_Dateiname As String)
        Dim Order As System.Diagnostics.Process
        ' The question appears only when AutoDisplayPLY is off.
        If Not BodyScanV2.INI.bas_INI_Function.INI_Read_Boolean("Settings", "AutoDisplayPLY", True) Then
            If MsgBox("Wollen Sie die Daten anzeigen", MsgBoxStyle.YesNo, "Renrotor") = MsgBoxResult.No Then Exit Sub

        End If


        Order = New System.Diagnostics.Process
        Order.StartInfo.FileName = INI.bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerEXE", "")
        Order.StartInfo.Arguments = Command_Dateiname
        Order.StartInfo.UseShellExecute = False
        Order.StartInfo.RedirectStandardOutput = True
        Order.StartInfo.CreateNoWindow = True

        Order.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
        Try
            Order.Start()

            ' Standard output is redirected, so it is read to the end before waiting; otherwise a
            ' full output pipe could stall the child and WaitForExit would never return.
            Order.StandardOutput.ReadToEnd()

            'wait for the process to exit
            Order.WaitForExit()

            'close the process object
            Order.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Scans the folder for files named like "1_*_0_P.jpg" and returns one more than the highest
    ''' number found between the first and second underscore.
    ''' </summary>
    Function Finde_Naechste_Nummer(ByVal Pfad As String) As Integer

        Dim Dateiname As String
        Dim Temp As String
        Dim NextNumber As Integer = 0

        ' A trailing backslash is added so that the Dir pattern joins path and file name
        ' correctly.
        If Right(Pfad, 1) <> "\" Then Pfad &= "\"

        'Bei 1_ soll kein unterstrich sein 1_0_0_P sonst könne nicht gewünschtes bild aufgefunden werden
        Dateiname = Dir(Pfad & "1_*_0_P.jpg")
        If Dateiname <> "" Then
            Do
                ' The number is the text between the leading "1_" and the next underscore.
                ' Example: "1_17_0_P.jpg" gives 17, so the result is 18; with no match the result
                ' is 1.
                Temp = Right(Dateiname, Len(Dateiname) - Len("1_"))
                Temp = Left(Temp, InStr(Temp, "_") - 1)
                If Val(Temp) > Val(NextNumber) Then NextNumber = Val(Temp)
                ' Dir with no argument continues the same search, and returns an empty string when
                ' no more files match.
                Dateiname = Dir()
            Loop Until Dateiname = ""
        End If

        Return NextNumber + 1
    End Function

    'sub Smooth new
    Function Smooth_Deepth(ByVal Field() As Short) As Boolean
        ' Replaces each interior pixel whose value lies in frm_Monitor.TopicalDistanceMin..Max
        ' with the mean of the in-range values in its 3x3 neighbourhood, the pixel included.
        ' Reading from a separate copy keeps already smoothed values from feeding into their
        ' neighbours. Border rows and columns are left unchanged. Returns False for Nothing and
        ' True otherwise.
        Dim Smoothresult As Boolean = False
        Dim x, x2 As Integer
        Dim y, y2 As Integer
        Dim z As Integer
        Dim Smooth_Array_temp(,) As Short
        Dim Wert As Short
        Dim Smoothed_Points As Integer

        If IsNothing(Field) = True Then
            Smoothresult = False
            Exit Function
        End If

        ReDim Smooth_Array_temp(DepthWidth, DepthHeight)
        x = 0
        y = 0
        Wert = 0
        Smoothed_Points = 0


        For x2 = 0 To DepthWidth - 1
            For y2 = 0 To DepthHeight - 1


                ' Zero and negative values are copied as 0.
                If Field(x2 + y2 * DepthWidth) > 0 Then 'Messen Noch Sinn?


                    Smooth_Array_temp(x2, y2) = Field(x2 + y2 * DepthWidth)
                Else
                    Smooth_Array_temp(x2, y2) = 0
                End If
            Next y2
        Next x2

        For x = 1 To DepthWidth - 1 - 1
            For y = 1 To DepthHeight - 1 - 1
                If Smooth_Array_temp(x, y) >= frm_Monitor.TopicalDistanceMin And _
                   Smooth_Array_temp(x, y) <= frm_Monitor.TopicalDistanceMax Then
                    Wert = 0
                    z = 0
                    If (Smooth_Array_temp(x - 1, y - 1) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x - 1, y - 1) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x - 1, y - 1)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x - 0, y - 1) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x - 0, y - 1) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x - 0, y - 1)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x + 1, y - 1) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x + 1, y - 1) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x + 1, y - 1)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x - 1, y - 0) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x - 1, y - 0) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x - 1, y - 0)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x - 0, y - 0) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x - 0, y - 0) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x - 0, y - 0)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x + 1, y - 0) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x + 1, y - 0) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x + 1, y - 0)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x - 1, y + 1) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x - 1, y + 1) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x - 1, y + 1)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x - 0, y + 1) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x - 0, y + 1) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x - 0, y + 1)
                        z = z + 1
                    End If

                    If (Smooth_Array_temp(x + 1, y + 1) >= frm_Monitor.TopicalDistanceMin And _
                       Smooth_Array_temp(x + 1, y + 1) <= frm_Monitor.TopicalDistanceMax) Then
                        Wert = Wert + Smooth_Array_temp(x + 1, y + 1)
                        z = z + 1
                    End If


                    ' The centre is itself in range, so z is at least 1 here. The Double mean is
                    ' rounded when stored into a Short: 1000, 1003 and 1008 give 1003.67, stored
                    ' as 1004.
                    If z > 0 Then
                        Wert = Wert / z
                        Field(x + y * DepthWidth) = Wert
                    End If

                End If
            Next y
        Next x

        Smoothresult = True
        Return Smoothresult
    End Function

    ''' <summary>
    ''' Sets diet_insoles when any command-line argument, the executable path included, equals
    ''' "diet" after trimming and ignoring case; it never resets the flag to False.
    ''' </summary>
    Sub check_command_line()

        For i As Integer = 0 To Environment.GetCommandLineArgs().Length - 1
            If LCase(Trim(Environment.GetCommandLineArgs()(i))) = "diet" Then diet_insoles = True

        Next

    End Sub


    ''' <summary>
    ''' Reverses each row of the flat frame in place and returns True; returns False for Nothing.
    ''' </summary>
    Function Mirror_Array(ByVal Field() As Short) As Boolean
        Dim temp(,) As Short
        Dim x, y As Integer

        If IsNothing(Field) = True Then
            Return False
        End If


        ReDim temp(DepthWidth, DepthHeight)

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                temp(x, y) = Field(x + y * DepthWidth)
            Next
        Next

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                ' Reverses each row: for x 0 it reads column DepthWidth - 1. The temp copy is
                ' needed because writing into the same array would overwrite values not yet moved.
                Field(x + y * DepthWidth) = temp(DepthWidth - 1 - x, y)
            Next
        Next

        Return True
    End Function
    ''' <summary>
    ''' Reverses the row order of the flat frame in place using a full copy; returns False for
    ''' Nothing.
    ''' </summary>
    Function Flip_Array(ByVal Field() As Short) As Boolean
        Dim temp(,) As Short
        Dim x, y As Integer

        If IsNothing(Field) = True Then
            Return False
        End If

        ReDim temp(DepthWidth, DepthHeight)

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                temp(x, y) = Field(x + y * DepthWidth)
            Next
        Next

        For x = 0 To DepthWidth - 1
            For y = 0 To DepthHeight - 1
                ' Reverses the row order the same way: y 0 reads row DepthHeight - 1.
                Field(x + y * DepthWidth) = temp(x, DepthHeight - 1 - y)
            Next
        Next

        Return True
    End Function

    'Zentrale Linienführung im PictureBox
    Function PictureDrawLine(ByVal img As Image) As Image
        ' Draws directly onto the image it receives and returns that same image. It draws a
        ' 2-pixel yellow-green crosshair at the centre plus single green lines at one and three
        ' quarters, all moved by PictureDrawLineCenterX/Y. For a 1920-wide image with offset 10,
        ' the vertical lines fall at 970, 490 and 1450.
        Dim g As Graphics
        Dim x, y As Integer
        If img Is Nothing Then Return Nothing
        g = Graphics.FromImage(img)
        x = img.Width / 2 + PictureDrawLineCenterX
        y = img.Height / 2 + PictureDrawLineCenterY
        g.DrawLine(Pens.GreenYellow, x, 0, x, img.Height)
        g.DrawLine(Pens.GreenYellow, x + 1, 0, x + 1, img.Height)
        g.DrawLine(Pens.GreenYellow, 0, y, img.Width, y)
        g.DrawLine(Pens.GreenYellow, 0, y + 1, img.Width, y + 1)

        x = img.Width / 4 * 1 + PictureDrawLineCenterX
        y = img.Height / 4 * 1 + PictureDrawLineCenterY
        g.DrawLine(Pens.Green, x, 0, x, img.Height)
        g.DrawLine(Pens.Green, 0, y, img.Width, y)

        x = img.Width / 4 * 3 + PictureDrawLineCenterX
        y = img.Height / 4 * 3 + PictureDrawLineCenterY
        g.DrawLine(Pens.Green, x, 0, x, img.Height)
        g.DrawLine(Pens.Green, 0, y, img.Width, y)

        g.Dispose()
        Return img

    End Function

    ''' <summary>
    ''' Result record filled by the RealWorld functions; each call overwrites the shared GetXYZ
    ''' instance.
    ''' </summary>
    Public Structure GetXYZStructure
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
    End Structure
    Public GetXYZ As GetXYZStructure

    ''' <summary>
    ''' Pinhole projection with fixed 70 by 60 degree fields of view over a 512 by 424 frame. The
    ''' focal lengths are 512 / (2 tan 35°) ≈ 365.6 and 424 / (2 tan 30°) ≈ 367.2. Pixel offsets are
    ''' measured from (256, 212) with their sign reversed. The result is stored in a rotated order:
    ''' GetXYZ.x holds the depth, y the vertical and z the horizontal coordinate.
    ''' </summary>
    Sub RealWorldV2(ByVal DepthMetric As Double, ByVal lineNumber As Integer, ByVal PixelNumber As Integer)
        Dim z, x, y As Integer

        Const FieldOfViewWidth As Integer = 70
        Const FieldOfViewHeight As Integer = 60

        Const DepthHeightR As Integer = 424
        Const DepthWidthR As Integer = 512

        Dim Hz, Bz As Double
        Dim Ax, ay As Double

        z = CInt(DepthMetric)
        y = lineNumber
        x = PixelNumber

        Hz = DepthHeightR / (2 * Math.Tan((FieldOfViewHeight / 2) * (System.Math.PI / 180)))
        Bz = DepthWidthR / (2 * Math.Tan((FieldOfViewWidth / 2) * (System.Math.PI / 180)))


        x = 256 - x
        y = 212 - y

        ' Example: z 1000 at PixelNumber 156 gives x = 100 and Ax = 100000 / 365.6 ≈ 273.5.
        Ax = ((z * x) / Bz)
        ay = ((z * y) / Hz)

        ' Format with "00" turns each value into rounded text, which is then converted back into
        ' the Integer field.
        GetXYZ.x = Format(z, "00")
        GetXYZ.y = Format(ay, "00")
        GetXYZ.z = Format(Ax, "00")
    End Sub

    ''' <summary>
    ''' Scales depth by the tangent of half the field of view and by the pixel position divided by
    ''' the half width or half height. PixelNumber and lineNumber are used as given, so a caller
    ''' must pass offsets from the centre. Example: Depth 1000 and PixelNumber 128 give 1000 *
    ''' 0.7002 * 0.5 ≈ 350. Writes GetXYZ and returns it.
    ''' </summary>
    Function RealWorldXYZ(ByVal Depth As Double, ByVal lineNumber As Integer, ByVal PixelNumber As Integer)
        '!Tiefen und Realwelt berechnung funktioniert aber nur mit angeleger palams.ini 
        Const FieldOfViewWidth As Integer = 70
        Const FieldOfViewHeight As Integer = 60
        Dim Oez As Integer = DepthWidth / 2
        Dim Oey As Integer = DepthHeight / 2
        Dim Az As Double = System.Math.Tan((FieldOfViewWidth / 2) * (System.Math.PI / 180))
        Dim Bz As Double = System.Math.Tan((FieldOfViewHeight / 2) * (System.Math.PI / 180))
        GetXYZ.x = CInt(Depth * Az * (PixelNumber / Oez))
        GetXYZ.y = CInt(Depth * Bz * (lineNumber / Oey))
        GetXYZ.z = CInt(Depth)
        Return GetXYZ
    End Function

    ''' <summary>
    ''' Uses a single fixed per-pixel factor for both axes, measured from pixel (256, 212). Example:
    ''' Depth 1000 at PixelNumber 356 gives 100 * 0.00347334 * 1000 ≈ 347. Writes GetXYZ and returns
    ''' it.
    ''' </summary>
    Function RealWorldXYZ_2015(ByVal Depth As Double, ByVal lineNumber As Integer, ByVal PixelNumber As Integer)
        Dim X_m_px As Double = 0.00347334
        'Einheit in m 
        GetXYZ.x = CInt((PixelNumber - 256) * X_m_px * Depth)
        GetXYZ.y = CInt((lineNumber - 212) * X_m_px * Depth)
        GetXYZ.z = CInt(Depth)
        Return GetXYZ
    End Function

    ''' <summary>
    ''' Shifts each character code up by the code of the matching password character, cycling
    ''' through the password, and wraps sums above 255 via addToIndex. An empty password returns an
    ''' empty string. DecodeString reverses it with the same password.
    ''' </summary>
    Function EncodeString(ByVal strToEncode As String, ByVal strPassword As String) As String
        Dim a() As Integer
        Dim i As Long
        Dim result As String = ""

        If Len(strPassword) = 0 Then
            EncodeString = ""
            Exit Function
        End If

        ReDim a(Len(strPassword))
        'hashen
        For i = 1 To UBound(a)
            ' Right$ with length Len - i + 1 yields the text starting at character i, so a(i) is
            ' the code of the i-th password character; a(0) stays unused.
            a(i) = Asc(Right$(strPassword, Len(strPassword) - i + 1))
        Next

        'encoden
        For i = 1 To Len(strToEncode)
            result &= Chr(addToIndex(Asc(Right$(strToEncode, Len(strToEncode) - i + 1)), VirtPos(i, a)))
        Next

        Return result

    End Function
    ''' <summary>
    ''' Inverse of EncodeString: subtracts the same cycling password codes and wraps below 0 through
    ''' GetOfIndex. Returns an empty string when either input is empty.
    ''' </summary>
    Function DecodeString(ByVal strToDecode As String, ByVal strPassword As String) As String
        Dim a() As Integer
        Dim i As Long
        Dim result As String = ""

        If Len(strToDecode) = 0 Or Len(strPassword) = 0 Then
            DecodeString = ""
            Exit Function
        End If
        ReDim a(Len(strPassword))
        'hashen
        For i = 1 To UBound(a)
            a(i) = Asc(Right$(strPassword, Len(strPassword) - i + 1))
        Next

        'decoden

        For i = 1 To Len(strToDecode)
            result &= Chr(GetOfIndex(Asc(Right$(strToDecode, Len(strToDecode) - i + 1)), VirtPos(i, a)))
        Next

        Return result

    End Function
    ''' <summary>
    ''' Inverse of addToIndex: 5 with shift 10 gives 5 - 10 + 255 = 250.
    ''' </summary>
    Private Function GetOfIndex(ByVal i As Integer, ByVal j As Integer) As Integer
        If i - j < 0 Then
            Return i - j + 255
        Else
            Return i - j
        End If
    End Function

    ''' <summary>
    ''' Cycles the 1-based index through the password codes: with 3 codes, position 5 maps to 2 and
    ''' reads a(2).
    ''' </summary>
    Private Function VirtPos(ByVal i As Long, ByVal a() As Integer) As Integer
        If i > UBound(a) Then

            Return VirtPos(i - UBound(a), a)
        Else
            Return a(i)
        End If
    End Function


    ''' <summary>
    ''' Wraps by subtracting 255, not 256: 250 + 10 gives 5, which GetOfIndex maps back to 250.
    ''' </summary>
    Private Function addToIndex(ByVal i As Integer, ByVal j As Integer) As Integer

        If i + j > 255 Then
            Return i + j - 255
        Else
            Return i + j
        End If
    End Function

    ''' <summary>
    ''' Copies the Region of SourceImage into a new bitmap of the region's size at pixel scale. If
    ''' creating or drawing it throws, the exception is swallowed and the source image itself is
    ''' returned, uncropped.
    ''' </summary>
    Function GetPicturePart(ByVal SourceImage As Image, ByVal Region As System.Drawing.Rectangle) As Bitmap
        Dim result As Bitmap = CType(SourceImage, Bitmap)

        Try
            Dim temp As New Bitmap(Region.Width, Region.Height)

            Using g As Graphics = Graphics.FromImage(temp)
                Dim rectd As New Rectangle(0, 0, Region.Width, Region.Height)
                g.DrawImage(SourceImage, rectd, Region, GraphicsUnit.Pixel)
            End Using
            result = temp
        Catch
            'implemented on purpose to avoid exceptions for gif-images
        End Try
        Return result
    End Function

End Module
End Namespace
