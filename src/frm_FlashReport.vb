' Displays a BMI report: on load it fills a text box from a template file, replacing placeholder
' tokens with the diet values, and plays a Flash movie from the startup folder. btnExit.Tag holds
' an auto-close countdown read from the INI settings. Each timer tick decrements it and shows it
' on the button, and the form closes at zero. A value of -1 means no countdown.
Imports BodyScanV2.Renrotor.bas_Function

Public Class frm_FlashReport
    Private Sub frm_FlashReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With the default of -1 the timer never counts down, so the form stays open until the
        ' user closes it.
        btnExit.Tag = INI.bas_INI_Function.INI_Read_Integer("Settings", "BMIReportDisplay", -1)

        Dim ms_temp As String
        Dim mi_eiweiss_pro_promille As Integer = INI.bas_INI_Function.INI_Read_Integer("Settings", "BMIReportPromille", 20)
 
        ms_temp = Renrotor.bas_Function.Textdatei_Laden(Application.StartupPath + "\BMI_Report_Text.txt")


        ms_temp = ms_temp.Replace("XXXBMI", diet_bmi)
        ms_temp = ms_temp.Replace("XXXKG", diet_kg)
        ms_temp = ms_temp.Replace("XXXM", diet_height)
        ' Protein is weight times the per-mille setting, e.g. 80 kg with the default 20 gives 80 /
        ' 1000 * 20 = 1.6.
        ms_temp = ms_temp.Replace("XXXPRO", diet_kg / 1000 * mi_eiweiss_pro_promille)


        txtTextAnzeige.Text = ms_temp


        Dim ms_PictureSlideShow_Datei As String = Application.StartupPath + "\BMI_Report.swf"

        If System.IO.File.Exists(ms_PictureSlideShow_Datei) Then
            Flash.Movie = ms_PictureSlideShow_Datei
            Flash.Play()
        Else
            MsgBox(ms_PictureSlideShow_Datei + " not found")
        End If

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' Setting -1 stops any further countdown ticks from acting.
        btnExit.Tag = -1
        Me.Close()
    End Sub

    Private Sub TimerClipboard_Tick(sender As Object, e As EventArgs) Handles TimerClipboard.Tick
        If (btnExit.Tag >= 0 And Trim(btnExit.Tag) <> "") Then
            btnExit.Tag = Val(btnExit.Tag) - 1
            btnExit.Text = "(" & Trim(btnExit.Tag) & ")"

            ' The tag is reset to -1 before closing so the close is triggered only once.
            If (btnExit.Tag = 0) Then
                btnExit.Tag = -1
                btnExit_Click(sender, e)
            End If
        End If


    End Sub
    Private Sub Anzeige_Ausrichten()
        ' Puts the button at 95% of the free space, near the bottom-right corner.
        btnExit.Top = (Me.Height - btnExit.Height) * 0.95
        btnExit.Left = (Me.Width - btnExit.Width) * 0.95

        ' The text box takes the bottom 30% of the form, and the Flash control fills the height
        ' above it.
        txtTextAnzeige.Top = Me.Height * 0.7
        txtTextAnzeige.Height = Me.Height - txtTextAnzeige.Top

        txtTextAnzeige.Left = 1
        txtTextAnzeige.Width = Me.Width

        Flash.Left = 1
        Flash.Top = 1
        Flash.Width = Me.Width
        Flash.Height = Me.Height - txtTextAnzeige.Height

    End Sub
    Private Sub frm_FlashReport_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Anzeige_Ausrichten()
    End Sub

    Private Sub Flash_Enter(sender As Object, e As EventArgs) Handles Flash.Enter


    End Sub
End Class
