' Edits the PLY viewer and conversion-server settings kept in the "PLYSettings" section of the INI
' file. The Load handler copies each stored value into a text box or check box, and the browse
' buttons change only that text. Save writes every control back under the same keys and closes the
' form. Cancel closes without writing, so any edits are discarded.
Imports BodyScanV2.INI

Public Class frm_SettingsPLY

    ''' <summary>
    ''' Public dimension values exposed to other code; nothing in this form reads or changes them.
    ''' </summary>
    Public DepthWidth As Integer = 512
    Public DepthHeight As Integer = 424
    Public PictureWidth As Integer = 1920
    Public PictureHight As Integer = 1080

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The key names here must match those read in frm_SettingsPLY_Load, or a saved value reloads
    ''' as its default.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        bas_INI_Function.INI_Write_String("PLYSettings", "PLYViewerEXE", txtMeshLabPath.Text)
        bas_INI_Function.INI_Write_String("PLYSettings", "PLYViewerPath", txtPLYPath.Text)

        bas_INI_Function.INI_Write_String("PLYSettings", "PLYServerEXE", txtMeshLabServerPath.Text)
        bas_INI_Function.INI_Write_String("PLYSettings", "PLYServerScript", txtMeshLabServerScript.Text)
        bas_INI_Function.INI_Write_String("PLYSettings", "PLYServerExport", txtMeshLabServerExport.Text)
        bas_INI_Function.INI_Write_String("PLYSettings", "PLYServerExportParameter", txtMeshLabServerExportParameter.Text)

        ' Check box states are stored through INI_Write_Boolean and come back through
        ' INI_Read_Boolean, whose default on load is True.
        bas_INI_Function.INI_Write_Boolean("PLYSettings", "CRLF", chkCrLf.Checked)
        bas_INI_Function.INI_Write_Boolean("PLYSettings", "ShowConvertButton", chkShowConvertButton.Checked)
        Me.Close()
    End Sub

    ''' <summary>
    ''' A string key absent from the INI fills its box with an empty string, while an absent boolean
    ''' key leaves its box checked.
    ''' </summary>
    Private Sub frm_SettingsPLY_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txtMeshLabPath.Text = bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerEXE", "")
        txtPLYPath.Text = bas_INI_Function.INI_Read_String("PLYSettings", "PLYViewerPath", "")

        txtMeshLabServerPath.Text = bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerEXE", "")
        txtMeshLabServerScript.Text = bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerScript", "")
        txtMeshLabServerExport.Text = bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerExport", "")
        txtMeshLabServerExportParameter.Text = bas_INI_Function.INI_Read_String("PLYSettings", "PLYServerExportParameter", "")

        chkCrLf.Checked = bas_INI_Function.INI_Read_Boolean("PLYSettings", "CRLF", True)
        chkShowConvertButton.Checked = bas_INI_Function.INI_Read_Boolean("PLYSettings", "ShowConvertButton", True)
    End Sub

    Private Sub btnMeshLabPath_Click(sender As Object, e As EventArgs) Handles btnMeshLabPath.Click
        Dim filediag As New OpenFileDialog

        ' Seeding FileName with the current text opens the dialog on the file already configured,
        ' if there is one.
        filediag.FileName = txtMeshLabPath.Text
        filediag.Filter = "exe files (*.exe)|*.exe|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 1 selects the first pair, the exe filter.
        filediag.FilterIndex = 1

        ' Only OK replaces the text; cancelling the dialog keeps whatever was typed or loaded.
        If filediag.ShowDialog() = DialogResult.OK Then
            txtMeshLabPath.Text = filediag.FileName
        End If

    End Sub
    Private Sub btnPLYPath_Click(sender As Object, e As EventArgs) Handles btnPLYPath.Click

        Dim ffdialog As New FolderBrowserDialog

        ffdialog.ShowNewFolderButton = True
        ' An empty or non-existent path, for example a folder deleted since the last save, starts
        ' the browser at the application's own folder instead.
        If IO.Directory.Exists(txtPLYPath.Text) Then
            ffdialog.SelectedPath = txtPLYPath.Text
        Else
            ffdialog.SelectedPath = Application.StartupPath
        End If


        If ffdialog.ShowDialog() = DialogResult.OK Then
            txtPLYPath.Text = ffdialog.SelectedPath
        End If

    End Sub

    Private Sub btnMeshLabServerPath_Click(sender As Object, e As EventArgs) Handles btnMeshLabServerPath.Click
        Dim filediag As New OpenFileDialog

        filediag.FileName = txtMeshLabServerPath.Text
        filediag.Filter = "exe files (*.exe)|*.exe|All files (*.*)|*.*"
        filediag.FilterIndex = 1

        If filediag.ShowDialog() = DialogResult.OK Then
            txtMeshLabServerPath.Text = filediag.FileName
        End If

    End Sub

    Private Sub btnMeshLabServerScript_Click(sender As Object, e As EventArgs) Handles btnMeshLabServerScript.Click
        Dim filediag As New OpenFileDialog

        filediag.FileName = txtMeshLabServerScript.Text
        ' The mlx filter comes first, so index 1 shows MeshLab script files by default.
        filediag.Filter = "meshlab script files (*.mlx)|*.mlx|All files (*.*)|*.*"
        filediag.FilterIndex = 1

        If filediag.ShowDialog() = DialogResult.OK Then
            txtMeshLabServerScript.Text = filediag.FileName
        End If

    End Sub

    Private Sub btnMeshLabServerExport_Click(sender As Object, e As EventArgs) Handles btnMeshLabServerExport.Click
        Dim filediag As New OpenFileDialog

        filediag.FileName = txtMeshLabServerExport.Text
        ' Index 1 makes STL the default filter. Because an OpenFileDialog is used, the chosen
        ' export target must already exist unless its CheckFileExists default is changed.
        filediag.Filter = "STL (*.stl)|*.stl|PLY (*.ply)|*.ply|All files (*.*)|*.*"
        filediag.FilterIndex = 1

        If filediag.ShowDialog() = DialogResult.OK Then
            txtMeshLabServerExport.Text = filediag.FileName
        End If
    End Sub
End Class
