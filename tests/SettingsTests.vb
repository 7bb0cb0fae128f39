Imports BodyScanV2.INI

''' <summary>
''' Exercises both settings dialogs and the INI helpers against a BodyScan.ini that each test seeds
''' itself, asserting on what the file holds after the dialog closes.
''' </summary>
Public Class SettingsTests

    <Fact>
    Sub SettingsDialogShowsAndStoresEverySetting()
        ' The seed holds keys the dialog does not edit ("Unknown", the [Other] section) so the
        ' assertions after saving can show they survive. ExportQuality=2 must select the 25 %
        ' button and FPS=3 the 7.5 FPS button.
        WriteIni("[Settings]", "AutoEnd=False", "ExportQuality=2", "Unknown=keep", "[Distance]", "DistanceLowSet1=80", "[Video]", "FPS=3", "[Cam]", "Width=320", "[Other]", "Key=1")
        Using dialog As New frm_Settings
            Click(dialog, "frm_Settings_Load")
            Assert.False(dialog.chkAutoProgramEnd.Checked)
            Assert.True(dialog.rdo_Quality_25.Checked)
            Assert.Equal("80", dialog.txtDistanceMin1.Text)
            Assert.True(dialog.btn75FPS.Checked)
            Assert.Equal("320", dialog.CamWidth.Text)
            Assert.Equal(2, dialog.SideCamList.Items.Count)
            dialog.chkAutoProgramEnd.Checked = True
            dialog.rdo_Quality_100.Checked = True
            dialog.txtDistanceMin1.Text = "90"
            dialog.btn15FPS.Checked = True
            ' No [PodoCam] section is seeded, so saving has to create it with CameraNr=1.
            dialog.PodoCamList.SelectedIndex = 1
            Click(dialog, "btnSave_Click")
        End Using
        Assert.True(INI_Read_Boolean("Settings", "AutoEnd", False))
        ' Choosing the 100 % button stores 0 and the 15 FPS button stores 2, the reverse direction
        ' of the mappings checked on load.
        Assert.Equal(0, INI_Read_Integer("Settings", "ExportQuality", 9))
        Assert.Equal(90, INI_Read_Integer("Distance", "DistanceLowSet1", 0))
        Assert.Equal(2, INI_Read_Integer("Video", "FPS", 0))
        Assert.Equal(1, INI_Read_Integer("PodoCam", "CameraNr", 0))
        Assert.Equal("keep", INI_Read_String("Settings", "Unknown", ""))
        Assert.Equal("1", INI_Read_String("Other", "Key", ""))
    End Sub

    <Fact>
    Sub CancelStoresNothing()
        WriteIni("[Settings]", "AutoEnd=False")
        Using dialog As New frm_Settings
            Click(dialog, "frm_Settings_Load")
            dialog.chkAutoProgramEnd.Checked = True
            Click(dialog, "btnCancel_Click")
        End Using
        ' Cancel must leave the file exactly as seeded; carriage returns are stripped so the
        ' comparison does not depend on the line-ending style.
        Assert.Equal("[Settings]" & vbLf & "AutoEnd=False" & vbLf, ReadIni().Replace(vbCr, ""))
    End Sub

    <Fact>
    Sub PlySettingsDialogShowsAndStoresItsSettings()
        WriteIni("[PLYSettings]", "PLYViewerEXE=/usr/bin/meshlab", "CRLF=False", "Other=stay")
        Using dialog As New frm_SettingsPLY
            Click(dialog, "frm_SettingsPLY_Load")
            Assert.Equal("/usr/bin/meshlab", Field(dialog, "txtMeshLabPath").Text)
            Assert.False(dialog.chkCrLf.Checked)
            ' The seed has no entry for this box, yet it is expected to start checked.
            Assert.True(dialog.chkShowConvertButton.Checked)
            Field(dialog, "txtMeshLabServerPath").Text = "/usr/bin/meshlabserver"
            dialog.chkCrLf.Checked = True
            Click(dialog, "btnSave_Click")
        End Using
        Assert.Equal("/usr/bin/meshlabserver", INI_Read_String("PLYSettings", "PLYServerEXE", ""))
        Assert.Equal("/usr/bin/meshlab", INI_Read_String("PLYSettings", "PLYViewerEXE", ""))
        Assert.True(INI_Read_Boolean("PLYSettings", "CRLF", False))
        Assert.Equal("stay", INI_Read_String("PLYSettings", "Other", ""))
    End Sub

    <Fact>
    Sub IniRules()
        ' With no file at all, every reader returns the default it was given.
        File.Delete(Path.Combine(Folder, "BodyScan.ini"))
        Assert.Equal("d", INI_Read_String("A", "B", "d"))
        Assert.Equal(7, INI_Read_Integer("A", "B", 7))
        Assert.True(INI_Read_Boolean("A", "B", True))

        WriteIni("[One]", "a=1", "", "[Two]", "b=2")
        Assert.Equal(5, INI_Read_Integer("Three", "a", 5))
        Assert.Equal(5, INI_Read_Integer("One", "c", 5))
        ' Section and key names match without regard to case: "one"/"A" overwrite "a=1" in place,
        ' taking the new spelling. A new key goes after the section's last key, ahead of the blank
        ' line, and a new section is appended at the end.
        INI_Write_String("one", "A", "10")
        INI_Write_String("One", "c", "3")
        INI_Write_Boolean("Three", "d", True)
        Assert.Equal("[One]|A=10|c=3||[Two]|b=2|[Three]|d=True", String.Join("|", File.ReadAllLines(Path.Combine(Folder, "BodyScan.ini"))))
        Assert.True(INI_Read_Boolean("Three", "d", False))

        ' Str puts a leading space before positive numbers, so this stores " 1234.5", which reads
        ' back as 1234. Non-numeric text reads as 0 rather than the default.
        INI_Write_String("Cal", "Padded", Str(1234.5))
        INI_Write_String("Cal", "Text", "abc")
        Assert.Equal(1234, INI_Read_Integer("Cal", "Padded", 0))
        Assert.Equal(0, INI_Read_Integer("Cal", "Text", 9))
    End Sub

End Class
