<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Record
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Record))
        Me.lblDepth = New System.Windows.Forms.Label()
        Me.chkFlipPLY = New System.Windows.Forms.CheckBox()
        Me.pbStatus = New System.Windows.Forms.ProgressBar()
        Me.btnMeshlabServer = New System.Windows.Forms.Button()
        Me.btnSaveR3D = New System.Windows.Forms.Button()
        Me.btnSavePLY = New System.Windows.Forms.Button()
        Me.imgTopical = New System.Windows.Forms.PictureBox()
        Me.imgDisplay = New System.Windows.Forms.PictureBox()
        Me.btnExportNOMODIFY = New System.Windows.Forms.Button()
        Me.btnExportPLY = New System.Windows.Forms.Button()
        Me.imgColor = New System.Windows.Forms.PictureBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imgAnzeige = New System.Windows.Forms.PictureBox()
        Me.imgSideCam = New System.Windows.Forms.PictureBox()
        Me.imgPodoCam = New System.Windows.Forms.PictureBox()
        CType(Me.imgTopical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAnzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgSideCam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPodoCam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDepth
        '
        Me.lblDepth.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepth.Location = New System.Drawing.Point(856, 521)
        Me.lblDepth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDepth.Name = "lblDepth"
        Me.lblDepth.Size = New System.Drawing.Size(171, 21)
        Me.lblDepth.TabIndex = 32
        Me.lblDepth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkFlipPLY
        '
        Me.chkFlipPLY.AutoSize = True
        Me.chkFlipPLY.Checked = True
        Me.chkFlipPLY.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlipPLY.ForeColor = System.Drawing.Color.White
        Me.chkFlipPLY.Location = New System.Drawing.Point(739, 19)
        Me.chkFlipPLY.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFlipPLY.Name = "chkFlipPLY"
        Me.chkFlipPLY.Size = New System.Drawing.Size(65, 17)
        Me.chkFlipPLY.TabIndex = 39
        Me.chkFlipPLY.Text = "Flip PLY"
        Me.chkFlipPLY.UseVisualStyleBackColor = True
        '
        'pbStatus
        '
        Me.pbStatus.Location = New System.Drawing.Point(595, 262)
        Me.pbStatus.Margin = New System.Windows.Forms.Padding(4)
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(253, 21)
        Me.pbStatus.TabIndex = 42
        Me.pbStatus.Visible = False
        '
        'btnMeshlabServer
        '
        Me.btnMeshlabServer.Image = Global.BodyScanV2.My.Resources.Resources.App_24
        Me.btnMeshlabServer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMeshlabServer.Location = New System.Drawing.Point(721, 106)
        Me.btnMeshlabServer.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMeshlabServer.Name = "btnMeshlabServer"
        Me.btnMeshlabServer.Size = New System.Drawing.Size(107, 57)
        Me.btnMeshlabServer.TabIndex = 49
        Me.btnMeshlabServer.Text = "Convert"
        Me.btnMeshlabServer.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMeshlabServer.UseVisualStyleBackColor = True
        '
        'btnSaveR3D
        '
        Me.btnSaveR3D.Image = Global.BodyScanV2.My.Resources.Resources.Disc02
        Me.btnSaveR3D.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSaveR3D.Location = New System.Drawing.Point(721, 176)
        Me.btnSaveR3D.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveR3D.Name = "btnSaveR3D"
        Me.btnSaveR3D.Size = New System.Drawing.Size(107, 62)
        Me.btnSaveR3D.TabIndex = 48
        Me.btnSaveR3D.Text = "Save R3D to Client"
        Me.btnSaveR3D.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSaveR3D.UseVisualStyleBackColor = True
        '
        'btnSavePLY
        '
        Me.btnSavePLY.Image = Global.BodyScanV2.My.Resources.Resources.Disc02
        Me.btnSavePLY.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSavePLY.Location = New System.Drawing.Point(606, 176)
        Me.btnSavePLY.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSavePLY.Name = "btnSavePLY"
        Me.btnSavePLY.Size = New System.Drawing.Size(107, 62)
        Me.btnSavePLY.TabIndex = 40
        Me.btnSavePLY.Text = "Save PLY to Client"
        Me.btnSavePLY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSavePLY.UseVisualStyleBackColor = True
        '
        'imgTopical
        '
        Me.imgTopical.Location = New System.Drawing.Point(355, 502)
        Me.imgTopical.Margin = New System.Windows.Forms.Padding(4)
        Me.imgTopical.Name = "imgTopical"
        Me.imgTopical.Size = New System.Drawing.Size(169, 119)
        Me.imgTopical.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgTopical.TabIndex = 38
        Me.imgTopical.TabStop = False
        '
        'imgDisplay
        '
        Me.imgDisplay.Location = New System.Drawing.Point(190, 502)
        Me.imgDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.imgDisplay.Name = "imgDisplay"
        Me.imgDisplay.Size = New System.Drawing.Size(169, 119)
        Me.imgDisplay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgDisplay.TabIndex = 37
        Me.imgDisplay.TabStop = False
        '
        'btnExportNOMODIFY
        '
        Me.btnExportNOMODIFY.Image = Global.BodyScanV2.My.Resources.Resources.File30
        Me.btnExportNOMODIFY.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExportNOMODIFY.Location = New System.Drawing.Point(721, 41)
        Me.btnExportNOMODIFY.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExportNOMODIFY.Name = "btnExportNOMODIFY"
        Me.btnExportNOMODIFY.Size = New System.Drawing.Size(107, 57)
        Me.btnExportNOMODIFY.TabIndex = 36
        Me.btnExportNOMODIFY.Text = "PLY Color"
        Me.btnExportNOMODIFY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExportNOMODIFY.UseVisualStyleBackColor = True
        '
        'btnExportPLY
        '
        Me.btnExportPLY.Image = Global.BodyScanV2.My.Resources.Resources.File30
        Me.btnExportPLY.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExportPLY.Location = New System.Drawing.Point(606, 41)
        Me.btnExportPLY.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExportPLY.Name = "btnExportPLY"
        Me.btnExportPLY.Size = New System.Drawing.Size(107, 57)
        Me.btnExportPLY.TabIndex = 34
        Me.btnExportPLY.Text = "PLY grey"
        Me.btnExportPLY.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExportPLY.UseVisualStyleBackColor = True
        '
        'imgColor
        '
        Me.imgColor.Location = New System.Drawing.Point(22, 502)
        Me.imgColor.Margin = New System.Windows.Forms.Padding(4)
        Me.imgColor.Name = "imgColor"
        Me.imgColor.Size = New System.Drawing.Size(169, 119)
        Me.imgColor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgColor.TabIndex = 33
        Me.imgColor.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.Image = Global.BodyScanV2.My.Resources.Resources.Disc02
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(606, 374)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(107, 64)
        Me.btnSave.TabIndex = 31
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Image = Global.BodyScanV2.My.Resources.Resources.Alert05
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(721, 373)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(107, 65)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'imgAnzeige
        '
        Me.imgAnzeige.Location = New System.Drawing.Point(21, 14)
        Me.imgAnzeige.Margin = New System.Windows.Forms.Padding(4)
        Me.imgAnzeige.Name = "imgAnzeige"
        Me.imgAnzeige.Padding = New System.Windows.Forms.Padding(1)
        Me.imgAnzeige.Size = New System.Drawing.Size(512, 424)
        Me.imgAnzeige.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgAnzeige.TabIndex = 29
        Me.imgAnzeige.TabStop = False
        '
        'imgSideCam
        '
        Me.imgSideCam.Location = New System.Drawing.Point(521, 502)
        Me.imgSideCam.Margin = New System.Windows.Forms.Padding(4)
        Me.imgSideCam.Name = "imgSideCam"
        Me.imgSideCam.Size = New System.Drawing.Size(169, 119)
        Me.imgSideCam.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgSideCam.TabIndex = 50
        Me.imgSideCam.TabStop = False
        '
        'imgPodoCam
        '
        Me.imgPodoCam.Location = New System.Drawing.Point(689, 502)
        Me.imgPodoCam.Margin = New System.Windows.Forms.Padding(4)
        Me.imgPodoCam.Name = "imgPodoCam"
        Me.imgPodoCam.Size = New System.Drawing.Size(169, 119)
        Me.imgPodoCam.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPodoCam.TabIndex = 51
        Me.imgPodoCam.TabStop = False
        '
        'frm_Record
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(876, 637)
        Me.Controls.Add(Me.imgPodoCam)
        Me.Controls.Add(Me.imgSideCam)
        Me.Controls.Add(Me.btnMeshlabServer)
        Me.Controls.Add(Me.btnSaveR3D)
        Me.Controls.Add(Me.pbStatus)
        Me.Controls.Add(Me.btnSavePLY)
        Me.Controls.Add(Me.chkFlipPLY)
        Me.Controls.Add(Me.imgTopical)
        Me.Controls.Add(Me.imgDisplay)
        Me.Controls.Add(Me.btnExportNOMODIFY)
        Me.Controls.Add(Me.btnExportPLY)
        Me.Controls.Add(Me.imgColor)
        Me.Controls.Add(Me.lblDepth)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.imgAnzeige)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Record"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Record"
        CType(Me.imgTopical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgAnzeige, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgSideCam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPodoCam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents imgAnzeige As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents lblDepth As System.Windows.Forms.Label
    Friend WithEvents imgColor As System.Windows.Forms.PictureBox
    Friend WithEvents btnExportPLY As System.Windows.Forms.Button
    Friend WithEvents btnExportNOMODIFY As System.Windows.Forms.Button
    Friend WithEvents imgDisplay As System.Windows.Forms.PictureBox
    Friend WithEvents imgTopical As System.Windows.Forms.PictureBox
    Friend WithEvents chkFlipPLY As System.Windows.Forms.CheckBox
    Friend WithEvents btnSavePLY As System.Windows.Forms.Button
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents btnSaveR3D As System.Windows.Forms.Button
    Friend WithEvents btnMeshlabServer As System.Windows.Forms.Button
    Friend WithEvents imgSideCam As System.Windows.Forms.PictureBox
    Friend WithEvents imgPodoCam As PictureBox
End Class
