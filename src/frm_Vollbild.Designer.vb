<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Vollbild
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Vollbild))
        Me.grpFunctions = New System.Windows.Forms.GroupBox()
        Me.ImageHD = New System.Windows.Forms.Button()
        Me.grpVideo = New System.Windows.Forms.GroupBox()
        Me.btnMax = New System.Windows.Forms.Button()
        Me.btnMin = New System.Windows.Forms.Button()
        Me.btnAverage = New System.Windows.Forms.Button()
        Me.sbVideo = New System.Windows.Forms.TrackBar()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnMulti = New System.Windows.Forms.Button()
        Me.btnProfile = New System.Windows.Forms.Button()
        Me.lblCoordinates = New System.Windows.Forms.Label()
        Me.btnImageType4 = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.btnImageType3 = New System.Windows.Forms.Button()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.btnImageType2 = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnImageType1 = New System.Windows.Forms.Button()
        Me.timer = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRestart = New System.Windows.Forms.Timer(Me.components)
        Me.TimerClipboard = New System.Windows.Forms.Timer(Me.components)
        Me.lblClipboard = New System.Windows.Forms.Label()
        Me.imgReal = New System.Windows.Forms.PictureBox()
        Me.imgProfile = New System.Windows.Forms.PictureBox()
        Me.imgDisplay = New System.Windows.Forms.PictureBox()
        Me.Flash = New AxShockwaveFlashObjects.AxShockwaveFlash()
        Me.grpFunctions.SuspendLayout()
        Me.grpVideo.SuspendLayout()
        CType(Me.sbVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgReal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Flash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpFunctions
        '
        Me.grpFunctions.BackColor = System.Drawing.Color.Black
        Me.grpFunctions.Controls.Add(Me.ImageHD)
        Me.grpFunctions.Controls.Add(Me.grpVideo)
        Me.grpFunctions.Controls.Add(Me.btnReport)
        Me.grpFunctions.Controls.Add(Me.btnSave)
        Me.grpFunctions.Controls.Add(Me.btnMulti)
        Me.grpFunctions.Controls.Add(Me.btnProfile)
        Me.grpFunctions.Controls.Add(Me.lblCoordinates)
        Me.grpFunctions.Controls.Add(Me.btnImageType4)
        Me.grpFunctions.Controls.Add(Me.btnAbbrechen)
        Me.grpFunctions.Controls.Add(Me.btnImageType3)
        Me.grpFunctions.Controls.Add(Me.btnPause)
        Me.grpFunctions.Controls.Add(Me.btnImageType2)
        Me.grpFunctions.Controls.Add(Me.btnStart)
        Me.grpFunctions.Controls.Add(Me.btnImageType1)
        Me.grpFunctions.Location = New System.Drawing.Point(918, 6)
        Me.grpFunctions.Margin = New System.Windows.Forms.Padding(4)
        Me.grpFunctions.Name = "grpFunctions"
        Me.grpFunctions.Padding = New System.Windows.Forms.Padding(4)
        Me.grpFunctions.Size = New System.Drawing.Size(133, 779)
        Me.grpFunctions.TabIndex = 17
        Me.grpFunctions.TabStop = False
        '
        'ImageHD
        '
        Me.ImageHD.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImageHD.Location = New System.Drawing.Point(40, 48)
        Me.ImageHD.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageHD.Name = "ImageHD"
        Me.ImageHD.Size = New System.Drawing.Size(35, 33)
        Me.ImageHD.TabIndex = 26
        Me.ImageHD.Text = "HD"
        Me.ImageHD.UseVisualStyleBackColor = True
        '
        'grpVideo
        '
        Me.grpVideo.Controls.Add(Me.btnMax)
        Me.grpVideo.Controls.Add(Me.btnMin)
        Me.grpVideo.Controls.Add(Me.btnAverage)
        Me.grpVideo.Controls.Add(Me.sbVideo)
        Me.grpVideo.Location = New System.Drawing.Point(72, 556)
        Me.grpVideo.Margin = New System.Windows.Forms.Padding(4)
        Me.grpVideo.Name = "grpVideo"
        Me.grpVideo.Padding = New System.Windows.Forms.Padding(4)
        Me.grpVideo.Size = New System.Drawing.Size(121, 215)
        Me.grpVideo.TabIndex = 24
        Me.grpVideo.TabStop = False
        '
        'btnMax
        '
        Me.btnMax.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMax.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMax.Location = New System.Drawing.Point(37, 87)
        Me.btnMax.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Size = New System.Drawing.Size(67, 25)
        Me.btnMax.TabIndex = 62
        Me.btnMax.Text = "max"
        Me.btnMax.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMax.UseVisualStyleBackColor = True
        '
        'btnMin
        '
        Me.btnMin.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnMin.Location = New System.Drawing.Point(37, 55)
        Me.btnMin.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(67, 25)
        Me.btnMin.TabIndex = 63
        Me.btnMin.Text = "min"
        Me.btnMin.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnMin.UseVisualStyleBackColor = True
        '
        'btnAverage
        '
        Me.btnAverage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAverage.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAverage.Location = New System.Drawing.Point(37, 23)
        Me.btnAverage.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAverage.Name = "btnAverage"
        Me.btnAverage.Size = New System.Drawing.Size(67, 25)
        Me.btnAverage.TabIndex = 61
        Me.btnAverage.Text = "avg"
        Me.btnAverage.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAverage.UseVisualStyleBackColor = True
        '
        'sbVideo
        '
        Me.sbVideo.Location = New System.Drawing.Point(8, 23)
        Me.sbVideo.Margin = New System.Windows.Forms.Padding(4)
        Me.sbVideo.Name = "sbVideo"
        Me.sbVideo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.sbVideo.RightToLeftLayout = True
        Me.sbVideo.Size = New System.Drawing.Size(56, 110)
        Me.sbVideo.TabIndex = 23
        Me.sbVideo.Value = 2
        '
        'btnReport
        '
        Me.btnReport.BackColor = System.Drawing.Color.Gainsboro
        Me.btnReport.Location = New System.Drawing.Point(12, 401)
        Me.btnReport.Margin = New System.Windows.Forms.Padding(4)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(67, 48)
        Me.btnReport.TabIndex = 25
        Me.btnReport.Text = "Report"
        Me.btnReport.UseVisualStyleBackColor = False
        Me.btnReport.Visible = False
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Disc02
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(12, 487)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 57)
        Me.btnSave.TabIndex = 24
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnMulti
        '
        Me.btnMulti.BackColor = System.Drawing.Color.Gainsboro
        Me.btnMulti.Location = New System.Drawing.Point(8, 328)
        Me.btnMulti.Margin = New System.Windows.Forms.Padding(4)
        Me.btnMulti.Name = "btnMulti"
        Me.btnMulti.Size = New System.Drawing.Size(67, 48)
        Me.btnMulti.TabIndex = 23
        Me.btnMulti.Text = "Multi"
        Me.btnMulti.UseVisualStyleBackColor = False
        '
        'btnProfile
        '
        Me.btnProfile.BackColor = System.Drawing.Color.Gainsboro
        Me.btnProfile.Location = New System.Drawing.Point(8, 260)
        Me.btnProfile.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProfile.Name = "btnProfile"
        Me.btnProfile.Size = New System.Drawing.Size(67, 48)
        Me.btnProfile.TabIndex = 22
        Me.btnProfile.Text = "Profile"
        Me.btnProfile.UseVisualStyleBackColor = False
        '
        'lblCoordinates
        '
        Me.lblCoordinates.AutoSize = True
        Me.lblCoordinates.Location = New System.Drawing.Point(8, 380)
        Me.lblCoordinates.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCoordinates.Name = "lblCoordinates"
        Me.lblCoordinates.Size = New System.Drawing.Size(98, 17)
        Me.lblCoordinates.TabIndex = 21
        Me.lblCoordinates.Text = "lblCoordinates"
        '
        'btnImageType4
        '
        Me.btnImageType4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnImageType4.Location = New System.Drawing.Point(8, 197)
        Me.btnImageType4.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImageType4.Name = "btnImageType4"
        Me.btnImageType4.Size = New System.Drawing.Size(67, 48)
        Me.btnImageType4.TabIndex = 3
        Me.btnImageType4.Text = "Color"
        Me.btnImageType4.UseVisualStyleBackColor = True
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.Image = My.Resources.Resources.Alert05
        Me.btnAbbrechen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAbbrechen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAbbrechen.Location = New System.Drawing.Point(12, 706)
        Me.btnAbbrechen.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(80, 57)
        Me.btnAbbrechen.TabIndex = 20
        Me.btnAbbrechen.Text = "Exit"
        Me.btnAbbrechen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'btnImageType3
        '
        Me.btnImageType3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnImageType3.Location = New System.Drawing.Point(8, 142)
        Me.btnImageType3.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImageType3.Name = "btnImageType3"
        Me.btnImageType3.Size = New System.Drawing.Size(67, 48)
        Me.btnImageType3.TabIndex = 2
        Me.btnImageType3.Text = "Red"
        Me.btnImageType3.UseVisualStyleBackColor = True
        '
        'btnPause
        '
        Me.btnPause.Enabled = False
        Me.btnPause.Image = My.Resources.Resources.Abbrechen_321
        Me.btnPause.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPause.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnPause.Location = New System.Drawing.Point(12, 631)
        Me.btnPause.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(80, 57)
        Me.btnPause.TabIndex = 19
        Me.btnPause.Text = "Pause"
        Me.btnPause.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPause.UseVisualStyleBackColor = True
        '
        'btnImageType2
        '
        Me.btnImageType2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnImageType2.Location = New System.Drawing.Point(8, 89)
        Me.btnImageType2.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImageType2.Name = "btnImageType2"
        Me.btnImageType2.Size = New System.Drawing.Size(67, 48)
        Me.btnImageType2.TabIndex = 1
        Me.btnImageType2.Text = "Grey"
        Me.btnImageType2.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Image = My.Resources.Resources.Alert06
        Me.btnStart.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnStart.Location = New System.Drawing.Point(12, 556)
        Me.btnStart.Margin = New System.Windows.Forms.Padding(4)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(80, 57)
        Me.btnStart.TabIndex = 18
        Me.btnStart.Text = "Start"
        Me.btnStart.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnImageType1
        '
        Me.btnImageType1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnImageType1.Location = New System.Drawing.Point(8, 12)
        Me.btnImageType1.Margin = New System.Windows.Forms.Padding(4)
        Me.btnImageType1.Name = "btnImageType1"
        Me.btnImageType1.Size = New System.Drawing.Size(67, 48)
        Me.btnImageType1.TabIndex = 0
        Me.btnImageType1.Text = "Picture"
        Me.btnImageType1.UseVisualStyleBackColor = True
        '
        'timer
        '
        Me.timer.Interval = 250
        '
        'TimerRestart
        '
        '
        'TimerClipboard
        '
        Me.TimerClipboard.Enabled = True
        Me.TimerClipboard.Interval = 1000
        '
        'lblClipboard
        '
        Me.lblClipboard.AutoSize = True
        Me.lblClipboard.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClipboard.Location = New System.Drawing.Point(793, 15)
        Me.lblClipboard.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClipboard.Name = "lblClipboard"
        Me.lblClipboard.Size = New System.Drawing.Size(158, 32)
        Me.lblClipboard.TabIndex = 21
        Me.lblClipboard.Text = "lblClipboard"
        Me.lblClipboard.Visible = False
        '
        'imgReal
        '
        Me.imgReal.BackColor = System.Drawing.Color.Black
        Me.imgReal.Location = New System.Drawing.Point(64, 217)
        Me.imgReal.Margin = New System.Windows.Forms.Padding(4)
        Me.imgReal.Name = "imgReal"
        Me.imgReal.Size = New System.Drawing.Size(600, 505)
        Me.imgReal.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgReal.TabIndex = 19
        Me.imgReal.TabStop = False
        Me.imgReal.Visible = False
        '
        'imgProfile
        '
        Me.imgProfile.BackColor = System.Drawing.Color.Black
        Me.imgProfile.Location = New System.Drawing.Point(239, 54)
        Me.imgProfile.Margin = New System.Windows.Forms.Padding(4)
        Me.imgProfile.Name = "imgProfile"
        Me.imgProfile.Size = New System.Drawing.Size(600, 505)
        Me.imgProfile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgProfile.TabIndex = 18
        Me.imgProfile.TabStop = False
        Me.imgProfile.Visible = False
        '
        'imgDisplay
        '
        Me.imgDisplay.BackColor = System.Drawing.Color.Black
        Me.imgDisplay.Location = New System.Drawing.Point(1, 4)
        Me.imgDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.imgDisplay.Name = "imgDisplay"
        Me.imgDisplay.Size = New System.Drawing.Size(471, 437)
        Me.imgDisplay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgDisplay.TabIndex = 16
        Me.imgDisplay.TabStop = False
        '
        'Flash
        '
        Me.Flash.Enabled = True
        Me.Flash.Location = New System.Drawing.Point(710, 202)
        Me.Flash.Margin = New System.Windows.Forms.Padding(4)
        Me.Flash.Name = "Flash"
        Me.Flash.OcxState = CType(resources.GetObject("Flash.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Flash.Size = New System.Drawing.Size(240, 240)
        Me.Flash.TabIndex = 22
        '
        'frm_Vollbild
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1437, 798)
        Me.ControlBox = False
        Me.Controls.Add(Me.Flash)
        Me.Controls.Add(Me.lblClipboard)
        Me.Controls.Add(Me.imgReal)
        Me.Controls.Add(Me.imgProfile)
        Me.Controls.Add(Me.grpFunctions)
        Me.Controls.Add(Me.imgDisplay)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Vollbild"
        Me.ShowIcon = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grpFunctions.ResumeLayout(False)
        Me.grpFunctions.PerformLayout()
        Me.grpVideo.ResumeLayout(False)
        Me.grpVideo.PerformLayout()
        CType(Me.sbVideo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgReal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProfile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Flash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents imgDisplay As System.Windows.Forms.PictureBox
    Friend WithEvents grpFunctions As System.Windows.Forms.GroupBox
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents btnImageType4 As System.Windows.Forms.Button
    Friend WithEvents btnImageType3 As System.Windows.Forms.Button
    Friend WithEvents btnImageType2 As System.Windows.Forms.Button
    Friend WithEvents btnImageType1 As System.Windows.Forms.Button
    Friend WithEvents lblCoordinates As System.Windows.Forms.Label
    Public WithEvents imgProfile As System.Windows.Forms.PictureBox
    Friend WithEvents btnProfile As System.Windows.Forms.Button
    Friend WithEvents btnMulti As System.Windows.Forms.Button
    Public WithEvents imgReal As System.Windows.Forms.PictureBox
    Friend WithEvents timer As System.Windows.Forms.Timer
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TimerRestart As System.Windows.Forms.Timer
    Friend WithEvents TimerClipboard As System.Windows.Forms.Timer
    Friend WithEvents lblClipboard As System.Windows.Forms.Label
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents Flash As AxShockwaveFlashObjects.AxShockwaveFlash
    Friend WithEvents sbVideo As System.Windows.Forms.TrackBar
    Friend WithEvents grpVideo As System.Windows.Forms.GroupBox
    Friend WithEvents btnMin As System.Windows.Forms.Button
    Friend WithEvents btnMax As System.Windows.Forms.Button
    Friend WithEvents btnAverage As System.Windows.Forms.Button
    Friend WithEvents ImageHD As System.Windows.Forms.Button
End Class
