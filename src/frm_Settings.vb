' Shows a settings dialog that loads saved options from INI sections into its controls when it
' opens, and writes them back when Save is clicked before closing. Load first fills both camera
' lists from the Touchless camera enumeration, so the saved camera indexes read later can be
' selected. Save writes each control under the same section and key names that Load reads.
' Radio-button groups are stored as integer codes, and Load and Save translate these codes in
' mirrored ways. The smoothing checkbox is the one control that bypasses Save: it persists and
' applies its value on every change.
Imports TouchlessLib
Imports BodyScanV2.INI.bas_INI_Function
Imports BodyScanV2.Renrotor

Public Class frm_Settings

    ''' <summary>
    ''' Camera manager created with the form; Load enumerates its Cameras collection to fill both
    ''' camera lists.
    ''' </summary>
    Public touchless As New TouchlessLib.TouchlessMgr
    ''' <summary>
    ''' Closes without any INI writes, so edits in this dialog are dropped, apart from the smoothing
    ''' checkbox, which has already saved itself.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frm_Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both lists get the same Camera objects in the same order, so a given index refers to the
        ' same device in either list.
        SideCamList.Items.Clear()
        PodoCamList.Items.Clear()
        Try
            For Each cam As Camera In touchless.Cameras

                SideCamList.Items.Add(cam)
                PodoCamList.Items.Add(cam)

            Next


            ' With no camera found, a placeholder becomes item 0 and both lists are disabled. A
            ' saved CameraNr of 0 then selects the placeholder below. An exception while
            ' enumerating jumps past this check, so the placeholder is not added.
            If SideCamList.Items.Count <= 0 Then
                SideCamList.Items.Add("No Webcam found")
                SideCamList.Enabled = False
                PodoCamList.Items.Add("No Webcam found")
                PodoCamList.Enabled = False

            End If

        Catch ex As Exception

        End Try
        Dim tmpvalue As Integer


        chkAutoMeasureStart.Checked = INI_Read_Boolean("Settings", "AutoMeasureStart", True)
        chkAutoProgramEnd.Checked = INI_Read_Boolean("Settings", "AutoEnd", True)
        chkAutoPLY.Checked = INI_Read_Boolean("Settings", "AutoDisplayPLY", True)
        chkAskBefore.Checked = INI_Read_Boolean("Settings", "AskBeforePLY", False)
        chkPLYtoClient.Checked = INI_Read_Boolean("Settings", "CheckPLYtoClient", True)
        chkSaveR3D.Checked = INI_Read_Boolean("Settings", "CheckSaveR3D", True)
        chkSaveNote.Checked = INI_Read_Boolean("Settings", "CheckSaveNote", True)
        chkMultiMeasurement.Checked = INI_Read_Boolean("Settings", "MultiMeasurement", True)
        chkExpertDisplay.Checked = INI_Read_Boolean("Settings", "ExpertDisplay", False)

        ' INI_Read_Integer results are assigned to Text by implicit conversion, e.g. 75 becomes
        ' "75"; the last argument is the value used when the key is absent.
        txtDistanceMin1.Text = INI_Read_Integer("Distance", "DistanceLowSet1", 75)
        txtDistanceMin2.Text = INI_Read_Integer("Distance", "DistanceLowSet2", 75)
        txtDistanceMax1.Text = INI_Read_Integer("Distance", "DistanceHighSet1", 100)
        txtDistanceMax2.Text = INI_Read_Integer("Distance", "DistanceHighSet2", 150)
        ' A stored value outside the track bar's Minimum to Maximum range makes this assignment
        ' throw, because TrackBar.Value rejects such values.
        trkProfile.Value = INI_Read_Integer("Display", "ProfileSensibility", 8)
        ' The stored Units value is used directly as the combo box index, so it must be a valid
        ' index for cmbUnits.
        cmbUnits.SelectedIndex = INI_Read_Integer("Distance", "Units", 0)

        txtSmoothCount.Text = INI_Read_Integer("Settings", "SmoothCount", 4)

        chkShowAdvanceVollbild.Checked = INI_Read_Boolean("Settings", "AdvanceFullscreenFunctions", True)
        chkShowFlash.Checked = INI_Read_Boolean("Settings", "FullscreenShowFlash", True)
        chkFlash.Checked = INI_Read_Boolean("Settings", "FullscreenBMIFlash", False)

        txtAutoStart.Text = INI_Read_Integer("Settings", "AutoReStart", 0)

        txtAutoBMIReport.Text = INI_Read_Integer("Settings", "BMIReportAuto", -1)
        txtAutoBMIDisplay.Text = INI_Read_Integer("Settings", "BMIReportDisplay", -1)
        txtPromille.Text = INI_Read_Integer("Settings", "BMIReportPromille", 20)

        chkMirror.Checked = INI_Read_Boolean("Settings", "DisplayMirror", True)
        chkFlip.Checked = INI_Read_Boolean("Settings", "DisplayFlip", False)

        chkVideo4zu3.Checked = INI_Read_Boolean("Settings", "HD4zu3", True)


        ' Codes 0, 1 and 2 select the 100, 50 and 25 quality buttons. Any other stored value
        ' leaves the buttons as the designer set them.
        tmpvalue = INI_Read_Integer("Settings", "ExportQuality", 1)
        Select Case tmpvalue
            Case 0
                rdo_Quality_100.Checked = True
            Case 1
                rdo_Quality_50.Checked = True
            Case 2
                rdo_Quality_25.Checked = True
        End Select

        chkUseBalanceBoard.Checked = INI_Read_Boolean("BalanceBoard", "UseBalanceBoard", False)
        cog_Sensibility.Text = INI_Read_Integer("BalanceBoard", "cogSensibility", 250)


        txtRecordTime.Text = INI_Read_Integer("Video", "RecordTime", 10)

        tmpvalue = INI_Read_Integer("Video", "FPS", 1)
        ' FPS is stored one-based, hence the minus one. A stored 1 selects 30 fps, 2 selects 15
        ' and 3 selects the 75 button, matching the codes Save writes.
        Select Case tmpvalue - 1
            Case 0
                btn30fps.Checked = True
            Case 1
                btn15FPS.Checked = True
            Case 2
                btn75FPS.Checked = True
        End Select

        chkUseCombine.Checked = INI_Read_Boolean("Combine", "UseCombine", False)
        txtCombineXFaktor.Text = INI_Read_Integer("Combine", "XFactor", 100)
        txtCombineYFaktor.Text = INI_Read_Integer("Combine", "YFactor", 100)

        txtFrameReadyLoop.Text = INI_Read_Integer("SpeedLoop", "FrameReady", 4)
        txtDepthsLoop.Text = INI_Read_Integer("SpeedLoop", "Depths", 2)
        txtCombineLoop.Text = INI_Read_Integer("SpeedLoop", "Combine", 3)

        chkSideCam.Checked = INI_Read_Boolean("SideCam", "Use", False)
        chkPodoCam.Checked = INI_Read_Boolean("PodoCam", "Use", False)

        tmpvalue = INI_Read_Integer("SideCam", "CameraNr", 0)
        ' Only the upper bound is checked. With two list entries, a stored 1 selects the second
        ' entry and a stored 2 is ignored. A stored -1 passes the check, and setting SelectedIndex
        ' to -1 clears the selection.
        If tmpvalue <= SideCamList.Items.Count - 1 Then
            SideCamList.SelectedIndex = tmpvalue
        End If

        tmpvalue = INI_Read_Integer("PodoCam", "CameraNr", 0)
        If tmpvalue <= PodoCamList.Items.Count - 1 Then
            PodoCamList.SelectedIndex = tmpvalue
        End If

        CamWidth.Text = INI_Read_Integer("Cam", "Width", 640)
        CamHeight.Text = INI_Read_Integer("Cam", "Height", 480)

    End Sub

    ''' <summary>
    ''' Text fields are written exactly as typed, without validation; Load later reads the same keys
    ''' back through INI_Read_Integer.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        INI_Write_Boolean("Settings", "AutoMeasureStart", chkAutoMeasureStart.Checked)
        INI_Write_Boolean("Settings", "AutoEnd", chkAutoProgramEnd.Checked)
        INI_Write_Boolean("Settings", "AutoDisplayPLY", chkAutoPLY.Checked)
        INI_Write_Boolean("Settings", "MultiMeasurement", chkMultiMeasurement.Checked)
        INI_Write_Boolean("Settings", "AskBeforePLY", chkAskBefore.Checked)
        INI_Write_Boolean("Settings", "CheckPLYtoClient", chkPLYtoClient.Checked)
        INI_Write_Boolean("Settings", "CheckSaveR3D", chkSaveR3D.Checked)
        INI_Write_Boolean("Settings", "CheckSaveNote", chkSaveNote.Checked)
        INI_Write_Boolean("Settings", "ExpertDisplay", chkExpertDisplay.Checked)


        INI_Write_String("Distance", "DistanceLowSet1", txtDistanceMin1.Text)
        INI_Write_String("Distance", "DistanceLowSet2", txtDistanceMin2.Text)
        INI_Write_String("Distance", "DistanceHighSet1", txtDistanceMax1.Text)
        INI_Write_String("Distance", "DistanceHighSet2", txtDistanceMax2.Text)
        INI_Write_String("Display", "ProfileSensibility", CStr(trkProfile.Value))
        trkProfile.Value = INI_Read_Integer("Display", "ProfileSensibility", 8)
        INI_Write_String("Distance", "Units", CStr(Me.cmbUnits.SelectedIndex))
        INI_Write_String("Settings", "SmoothCount", txtSmoothCount.Text)
        INI_Write_Boolean("Settings", "AdvanceFullscreenFunctions", chkShowAdvanceVollbild.Checked)
        INI_Write_Boolean("Settings", "FullscreenShowFlash", chkShowFlash.Checked)
        INI_Write_Boolean("Settings", "FullscreenBMIFlash", chkFlash.Checked)
        INI_Write_String("Settings", "AutoReStart", txtAutoStart.Text)

        INI_Write_String("Settings", "BMIReportAuto", txtAutoBMIReport.Text)
        INI_Write_String("Settings", "BMIReportDisplay", txtAutoBMIDisplay.Text)
        INI_Write_String("Settings", "BMIReportPromille", txtPromille.Text)

        INI_Write_Boolean("Settings", "DisplayMirror", chkMirror.Checked)
        INI_Write_Boolean("Settings", "DisplayFlip", chkFlip.Checked)

        INI_Write_Boolean("Settings", "HD4zu3", chkVideo4zu3.Checked)


        ' Starts at 0 and each checked quality button overwrites it, so 0 (the 100 setting) is
        ' written when no button is checked.
        Dim tmpvalue As Integer
        tmpvalue = 0
        If rdo_Quality_100.Checked = True Then
            tmpvalue = 0
        End If
        If rdo_Quality_50.Checked = True Then
            tmpvalue = 1
        End If
        If rdo_Quality_25.Checked = True Then
            tmpvalue = 2
        End If
        INI_Write_String("Settings", "ExportQuality", CStr(tmpvalue))


        INI_Write_Boolean("BalanceBoard", "UseBalanceBoard", chkUseBalanceBoard.Checked)
        INI_Write_String("BalanceBoard", "cogSensibility", cog_Sensibility.Text)

        INI_Write_String("Video", "RecordTime", txtRecordTime.Text)

        ' Writes the one-based codes 1, 2 and 3 that Load turns back into a button by subtracting
        ' one.
        If btn30fps.Checked = True Then tmpvalue = 1
        If btn15FPS.Checked = True Then tmpvalue = 2
        If btn75FPS.Checked = True Then tmpvalue = 3
        INI_Write_String("Video", "FPS", CStr(tmpvalue))


        INI_Write_Boolean("Combine", "UseCombine", chkUseCombine.Checked)
        INI_Write_String("Combine", "XFactor", txtCombineXFaktor.Text)
        INI_Write_String("Combine", "YFactor", txtCombineYFaktor.Text)

        INI_Write_String("SpeedLoop", "FrameReady", txtFrameReadyLoop.Text)
        INI_Write_String("SpeedLoop", "Depths", txtDepthsLoop.Text)
        INI_Write_String("SpeedLoop", "Combine", txtCombineLoop.Text)

        INI_Write_Boolean("SideCam", "Use", chkSideCam.Checked)
        INI_Write_Boolean("PodoCam", "Use", chkPodoCam.Checked)

        ' An empty selection writes -1, which Load's upper-bound check lets through, clearing the
        ' selection on the next open.
        INI_Write_String("SideCam", "CameraNr", CStr(SideCamList.SelectedIndex))
        INI_Write_String("PodoCam", "CameraNr", CStr(PodoCamList.SelectedIndex))

        INI_Write_String("Cam", "Width", CamWidth.Text)
        INI_Write_String("Cam", "Height", CamHeight.Text)

        ' Closes only after every key has been written, so a later open of the form reads the
        ' saved values.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes effect at once: it persists the value and updates the shared bas_Function.UseSmoothing
    ''' flag on each change, independent of Save or Cancel.
    ''' </summary>
    Private Sub chkUseSmoothing_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseSmoothing.CheckedChanged
        INI_Write_Boolean("Settings", "UseSmoothing", chkUseSmoothing.Checked)
        bas_Function.UseSmoothing = chkUseSmoothing.Checked
    End Sub

    Private Sub btn_PLYViewerSettings_Click(sender As Object, e As EventArgs) Handles btn_PLYViewerSettings.Click


        ' Opens the PLY viewer settings through the form's default instance, modally, so this
        ' dialog waits until that one closes.
        frm_SettingsPLY.ShowDialog()

    End Sub

    Private Sub rdo_Quality_100_CheckedChanged(sender As Object, e As EventArgs) Handles rdo_Quality_100.CheckedChanged

    End Sub
End Class
