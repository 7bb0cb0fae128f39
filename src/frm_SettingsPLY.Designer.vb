<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SettingsPLY
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblPLYExchangePath = New System.Windows.Forms.Label()
        Me.btnPLYPath = New System.Windows.Forms.Button()
        Me.txtPLYPath = New System.Windows.Forms.TextBox()
        Me.btnMeshLabPath = New System.Windows.Forms.Button()
        Me.txtMeshLabPath = New System.Windows.Forms.TextBox()
        Me.lblPathMeshLab = New System.Windows.Forms.Label()
        Me.btnMeshLabServerPath = New System.Windows.Forms.Button()
        Me.txtMeshLabServerPath = New System.Windows.Forms.TextBox()
        Me.lblPathMeshLabServer = New System.Windows.Forms.Label()
        Me.btnMeshLabServerScript = New System.Windows.Forms.Button()
        Me.txtMeshLabServerScript = New System.Windows.Forms.TextBox()
        Me.lblPathMeshLabServerScript = New System.Windows.Forms.Label()
        Me.grpPLYServer = New System.Windows.Forms.GroupBox()
        Me.chkShowConvertButton = New System.Windows.Forms.CheckBox()
        Me.txtMeshLabServerExportParameter = New System.Windows.Forms.TextBox()
        Me.lblPathMeshLabServerExportParameter = New System.Windows.Forms.Label()
        Me.btnMeshLabServerExport = New System.Windows.Forms.Button()
        Me.txtMeshLabServerExport = New System.Windows.Forms.TextBox()
        Me.lblPathMeshLabServerExport = New System.Windows.Forms.Label()
        Me.chkCrLf = New System.Windows.Forms.CheckBox()
        Me.grpPLYServer.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Alert11
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(741, 555)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(112, 59)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.Alert05
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(861, 555)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 59)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblPLYExchangePath
        '
        Me.lblPLYExchangePath.AutoSize = True
        Me.lblPLYExchangePath.Location = New System.Drawing.Point(31, 80)
        Me.lblPLYExchangePath.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPLYExchangePath.Name = "lblPLYExchangePath"
        Me.lblPLYExchangePath.Size = New System.Drawing.Size(103, 13)
        Me.lblPLYExchangePath.TabIndex = 41
        Me.lblPLYExchangePath.Text = "PLY Exchange Path"
        '
        'btnPLYPath
        '
        Me.btnPLYPath.Image = My.Resources.Resources.CP08
        Me.btnPLYPath.Location = New System.Drawing.Point((Me.DepthWidth - 1), 80)
        Me.btnPLYPath.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPLYPath.Name = "btnPLYPath"
        Me.btnPLYPath.Size = New System.Drawing.Size(51, 46)
        Me.btnPLYPath.TabIndex = 40
        Me.btnPLYPath.UseVisualStyleBackColor = True
        '
        'txtPLYPath
        '
        Me.txtPLYPath.Location = New System.Drawing.Point(28, 100)
        Me.txtPLYPath.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPLYPath.Name = "txtPLYPath"
        Me.txtPLYPath.Size = New System.Drawing.Size(593, 20)
        Me.txtPLYPath.TabIndex = 39
        '
        'btnMeshLabPath
        '
        Me.btnMeshLabPath.Image = My.Resources.Resources.CP08
        Me.btnMeshLabPath.Location = New System.Drawing.Point((Me.DepthWidth - 1), 32)
        Me.btnMeshLabPath.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMeshLabPath.Name = "btnMeshLabPath"
        Me.btnMeshLabPath.Size = New System.Drawing.Size(51, 46)
        Me.btnMeshLabPath.TabIndex = 38
        Me.btnMeshLabPath.UseVisualStyleBackColor = True
        '
        'txtMeshLabPath
        '
        Me.txtMeshLabPath.Location = New System.Drawing.Point(28, 52)
        Me.txtMeshLabPath.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMeshLabPath.Name = "txtMeshLabPath"
        Me.txtMeshLabPath.Size = New System.Drawing.Size(593, 20)
        Me.txtMeshLabPath.TabIndex = 37
        '
        'lblPathMeshLab
        '
        Me.lblPathMeshLab.AutoSize = True
        Me.lblPathMeshLab.Location = New System.Drawing.Point(31, 32)
        Me.lblPathMeshLab.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPathMeshLab.Name = "lblPathMeshLab"
        Me.lblPathMeshLab.Size = New System.Drawing.Size(110, 13)
        Me.lblPathMeshLab.TabIndex = 36
        Me.lblPathMeshLab.Text = "PLY Viewer Path/Exe"
        '
        'btnMeshLabServerPath
        '
        Me.btnMeshLabServerPath.Image = My.Resources.Resources.CP08
        Me.btnMeshLabServerPath.Location = New System.Drawing.Point(628, 55)
        Me.btnMeshLabServerPath.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMeshLabServerPath.Name = "btnMeshLabServerPath"
        Me.btnMeshLabServerPath.Size = New System.Drawing.Size(51, 46)
        Me.btnMeshLabServerPath.TabIndex = 44
        Me.btnMeshLabServerPath.UseVisualStyleBackColor = True
        '
        'txtMeshLabServerPath
        '
        Me.txtMeshLabServerPath.Location = New System.Drawing.Point(17, 75)
        Me.txtMeshLabServerPath.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMeshLabServerPath.Name = "txtMeshLabServerPath"
        Me.txtMeshLabServerPath.Size = New System.Drawing.Size(593, 20)
        Me.txtMeshLabServerPath.TabIndex = 43
        '
        'lblPathMeshLabServer
        '
        Me.lblPathMeshLabServer.AutoSize = True
        Me.lblPathMeshLabServer.Location = New System.Drawing.Point(20, 55)
        Me.lblPathMeshLabServer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPathMeshLabServer.Name = "lblPathMeshLabServer"
        Me.lblPathMeshLabServer.Size = New System.Drawing.Size(106, 13)
        Me.lblPathMeshLabServer.TabIndex = 42
        Me.lblPathMeshLabServer.Text = "PLY ServerPath/Exe"
        '
        'btnMeshLabServerScript
        '
        Me.btnMeshLabServerScript.Image = My.Resources.Resources.CP08
        Me.btnMeshLabServerScript.Location = New System.Drawing.Point(628, 108)
        Me.btnMeshLabServerScript.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMeshLabServerScript.Name = "btnMeshLabServerScript"
        Me.btnMeshLabServerScript.Size = New System.Drawing.Size(51, 46)
        Me.btnMeshLabServerScript.TabIndex = 47
        Me.btnMeshLabServerScript.UseVisualStyleBackColor = True
        '
        'txtMeshLabServerScript
        '
        Me.txtMeshLabServerScript.Location = New System.Drawing.Point(17, 128)
        Me.txtMeshLabServerScript.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMeshLabServerScript.Name = "txtMeshLabServerScript"
        Me.txtMeshLabServerScript.Size = New System.Drawing.Size(593, 20)
        Me.txtMeshLabServerScript.TabIndex = 46
        '
        'lblPathMeshLabServerScript
        '
        Me.lblPathMeshLabServerScript.AutoSize = True
        Me.lblPathMeshLabServerScript.Location = New System.Drawing.Point(20, 108)
        Me.lblPathMeshLabServerScript.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPathMeshLabServerScript.Name = "lblPathMeshLabServerScript"
        Me.lblPathMeshLabServerScript.Size = New System.Drawing.Size(137, 13)
        Me.lblPathMeshLabServerScript.TabIndex = 45
        Me.lblPathMeshLabServerScript.Text = "PLY Server Script Path/File"
        '
        'grpPLYServer
        '
        Me.grpPLYServer.Controls.Add(Me.chkShowConvertButton)
        Me.grpPLYServer.Controls.Add(Me.txtMeshLabServerExportParameter)
        Me.grpPLYServer.Controls.Add(Me.lblPathMeshLabServerExportParameter)
        Me.grpPLYServer.Controls.Add(Me.btnMeshLabServerExport)
        Me.grpPLYServer.Controls.Add(Me.txtMeshLabServerExport)
        Me.grpPLYServer.Controls.Add(Me.lblPathMeshLabServerExport)
        Me.grpPLYServer.Controls.Add(Me.txtMeshLabServerPath)
        Me.grpPLYServer.Controls.Add(Me.btnMeshLabServerScript)
        Me.grpPLYServer.Controls.Add(Me.lblPathMeshLabServer)
        Me.grpPLYServer.Controls.Add(Me.txtMeshLabServerScript)
        Me.grpPLYServer.Controls.Add(Me.btnMeshLabServerPath)
        Me.grpPLYServer.Controls.Add(Me.lblPathMeshLabServerScript)
        Me.grpPLYServer.Location = New System.Drawing.Point(28, 133)
        Me.grpPLYServer.Margin = New System.Windows.Forms.Padding(4)
        Me.grpPLYServer.Name = "grpPLYServer"
        Me.grpPLYServer.Padding = New System.Windows.Forms.Padding(4)
        Me.grpPLYServer.Size = New System.Drawing.Size(704, 279)
        Me.grpPLYServer.TabIndex = 48
        Me.grpPLYServer.TabStop = False
        '
        'chkShowConvertButton
        '
        Me.chkShowConvertButton.AutoSize = True
        Me.chkShowConvertButton.Location = New System.Drawing.Point(23, 20)
        Me.chkShowConvertButton.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowConvertButton.Name = "chkShowConvertButton"
        Me.chkShowConvertButton.Size = New System.Drawing.Size(123, 17)
        Me.chkShowConvertButton.TabIndex = 53
        Me.chkShowConvertButton.Text = "show convert-button"
        Me.chkShowConvertButton.UseVisualStyleBackColor = True
        '
        'txtMeshLabServerExportParameter
        '
        Me.txtMeshLabServerExportParameter.Location = New System.Drawing.Point(17, 235)
        Me.txtMeshLabServerExportParameter.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMeshLabServerExportParameter.Name = "txtMeshLabServerExportParameter"
        Me.txtMeshLabServerExportParameter.Size = New System.Drawing.Size(593, 20)
        Me.txtMeshLabServerExportParameter.TabIndex = 52
        '
        'lblPathMeshLabServerExportParameter
        '
        Me.lblPathMeshLabServerExportParameter.AutoSize = True
        Me.lblPathMeshLabServerExportParameter.Location = New System.Drawing.Point(20, 215)
        Me.lblPathMeshLabServerExportParameter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPathMeshLabServerExportParameter.Name = "lblPathMeshLabServerExportParameter"
        Me.lblPathMeshLabServerExportParameter.Size = New System.Drawing.Size(139, 13)
        Me.lblPathMeshLabServerExportParameter.TabIndex = 51
        Me.lblPathMeshLabServerExportParameter.Text = "PLY Server Export Prameter"
        '
        'btnMeshLabServerExport
        '
        Me.btnMeshLabServerExport.Image = My.Resources.Resources.CP08
        Me.btnMeshLabServerExport.Location = New System.Drawing.Point(628, 161)
        Me.btnMeshLabServerExport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMeshLabServerExport.Name = "btnMeshLabServerExport"
        Me.btnMeshLabServerExport.Size = New System.Drawing.Size(51, 46)
        Me.btnMeshLabServerExport.TabIndex = 50
        Me.btnMeshLabServerExport.UseVisualStyleBackColor = True
        '
        'txtMeshLabServerExport
        '
        Me.txtMeshLabServerExport.Location = New System.Drawing.Point(17, 181)
        Me.txtMeshLabServerExport.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMeshLabServerExport.Name = "txtMeshLabServerExport"
        Me.txtMeshLabServerExport.Size = New System.Drawing.Size(593, 20)
        Me.txtMeshLabServerExport.TabIndex = 49
        '
        'lblPathMeshLabServerExport
        '
        Me.lblPathMeshLabServerExport.AutoSize = True
        Me.lblPathMeshLabServerExport.Location = New System.Drawing.Point(20, 161)
        Me.lblPathMeshLabServerExport.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPathMeshLabServerExport.Name = "lblPathMeshLabServerExport"
        Me.lblPathMeshLabServerExport.Size = New System.Drawing.Size(140, 13)
        Me.lblPathMeshLabServerExport.TabIndex = 48
        Me.lblPathMeshLabServerExport.Text = "PLY Server Export Path/File"
        '
        'chkCrLf
        '
        Me.chkCrLf.AutoSize = True
        Me.chkCrLf.Location = New System.Drawing.Point(35, 473)
        Me.chkCrLf.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCrLf.Name = "chkCrLf"
        Me.chkCrLf.Size = New System.Drawing.Size(123, 17)
        Me.chkCrLf.TabIndex = 49
        Me.chkCrLf.Text = "PLY-Format (CR_LF)"
        Me.chkCrLf.UseVisualStyleBackColor = True
        '
        'frm_SettingsPLY
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(989, 628)
        Me.Controls.Add(Me.chkCrLf)
        Me.Controls.Add(Me.grpPLYServer)
        Me.Controls.Add(Me.lblPLYExchangePath)
        Me.Controls.Add(Me.btnPLYPath)
        Me.Controls.Add(Me.txtPLYPath)
        Me.Controls.Add(Me.btnMeshLabPath)
        Me.Controls.Add(Me.txtMeshLabPath)
        Me.Controls.Add(Me.lblPathMeshLab)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SettingsPLY"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PLY-Viewer Settings"
        Me.grpPLYServer.ResumeLayout(False)
        Me.grpPLYServer.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblPLYExchangePath As System.Windows.Forms.Label
    Friend WithEvents btnPLYPath As System.Windows.Forms.Button
    Private WithEvents txtPLYPath As System.Windows.Forms.TextBox
    Friend WithEvents btnMeshLabPath As System.Windows.Forms.Button
    Private WithEvents txtMeshLabPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPathMeshLab As System.Windows.Forms.Label
    Friend WithEvents btnMeshLabServerPath As System.Windows.Forms.Button
    Private WithEvents txtMeshLabServerPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPathMeshLabServer As System.Windows.Forms.Label
    Friend WithEvents btnMeshLabServerScript As System.Windows.Forms.Button
    Private WithEvents txtMeshLabServerScript As System.Windows.Forms.TextBox
    Friend WithEvents lblPathMeshLabServerScript As System.Windows.Forms.Label
    Friend WithEvents grpPLYServer As System.Windows.Forms.GroupBox
    Private WithEvents txtMeshLabServerExportParameter As System.Windows.Forms.TextBox
    Friend WithEvents lblPathMeshLabServerExportParameter As System.Windows.Forms.Label
    Friend WithEvents btnMeshLabServerExport As System.Windows.Forms.Button
    Private WithEvents txtMeshLabServerExport As System.Windows.Forms.TextBox
    Friend WithEvents lblPathMeshLabServerExport As System.Windows.Forms.Label
    Friend WithEvents chkCrLf As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowConvertButton As System.Windows.Forms.CheckBox
End Class
