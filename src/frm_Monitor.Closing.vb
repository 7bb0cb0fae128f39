' Runs on shutdown and saves settings to the INI file. FormClosing fires first: it closes nui,
' turns the LED off and disconnects wm when BBConnected, and saves the highlight slider.
' FormClosed then pauses, closes nui again with any error ignored, saves the window placement and
' ends the process.
Imports System.Collections.Concurrent
Imports System.Drawing.Bitmap
Imports WiimoteLib
Imports System.Threading
Imports Microsoft.Kinect
Imports BodyScanV2.INI.bas_INI_Function

Partial Public Class frm_Monitor
    Inherits System.Windows.Forms.Form

    Private WithEvents groupBox9 As System.Windows.Forms.GroupBox
    Private WithEvents trkHighLight As System.Windows.Forms.TrackBar
    Private WithEvents txtHighLight As System.Windows.Forms.Label
    Private WithEvents lblFrame As System.Windows.Forms.Label

    Private Sub frm_Monitor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Errors from pausing or from a second close of nui are swallowed, so the INI writes
            ' below always run.
            btnPause_Click(sender, e)
            nui.Close()
            Application.DoEvents()
        Catch ex As Exception

        End Try
        ' Position and size are saved only in the normal state, so a maximized or minimized window
        ' keeps its last normal bounds.
        If Me.WindowState = FormWindowState.Maximized Or Me.WindowState = FormWindowState.Minimized Then
            INI_Write_String("DisplayMonitor", "WindowState", Me.WindowState)
        Else
            INI_Write_String("DisplayMonitor", "WindowState", Me.WindowState)
            INI_Write_String("DisplayMonitor", "Left", Me.Left)
            INI_Write_String("DisplayMonitor", "Top", Me.Top)
            INI_Write_String("DisplayMonitor", "Width", Me.Width)
            INI_Write_String("DisplayMonitor", "Height", Me.Height)
        End If
        End

    End Sub


    Private Sub frm_Monitor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not IsNothing(nui) Then
            nui.Close()
        End If
        If BBConnected Then
            SetLED(False)
            wm.Disconnect()
        End If
        ' Saved on every close, even when nothing was connected.
        INI_Write_String("Display", "HighLightValue", trkHighLight.Value.ToString)

    End Sub
End Class
