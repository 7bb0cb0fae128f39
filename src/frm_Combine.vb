Imports BodyScanV2.Renrotor
Imports BodyScanV2.INI

''' <summary>
''' Shows each live frame as a rainbow over the distance range while the main window leaves its
''' layer picture out.
''' </summary>
Public Class frm_Combine

    Private Sub frm_Combine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frm_Combine_IsVisible = True
    End Sub

    Private Sub frm_Combine_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frm_Combine_IsVisible = False
    End Sub

    ''' <summary>
    ''' The picture box is sized by the Combine factors in percent and stretches the frame.
    ''' Example: XFactor 150 gives 768 pixels for the 512 depth columns.
    ''' </summary>
    Public Sub frm_Combine_Aufrufen()
        ExportMinZ = frm_Monitor.TopicalDistanceMin
        ExportMaxZ = frm_Monitor.TopicalDistanceMax
        picCombine.Width = DepthWidth * INI_Read_Integer("Combine", "XFactor", 100) / 100
        picCombine.Height = DepthHeight * INI_Read_Integer("Combine", "YFactor", 100) / 100
        CreateKaliPicture(frm_Monitor.depths, picCombine, ExportMinZ, ExportMaxZ, 1)
    End Sub

End Class
