<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Settings))
        Me.chkAutoMeasureStart = New System.Windows.Forms.CheckBox()
        Me.chkAutoProgramEnd = New System.Windows.Forms.CheckBox()
        Me.grpDefaultDistance = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDistanceMax2 = New System.Windows.Forms.TextBox()
        Me.txtDistanceMin2 = New System.Windows.Forms.TextBox()
        Me.txtDistanceMax1 = New System.Windows.Forms.TextBox()
        Me.txtDistanceMin1 = New System.Windows.Forms.TextBox()
        Me.chkAutoPLY = New System.Windows.Forms.CheckBox()
        Me.cmbUnits = New System.Windows.Forms.ComboBox()
        Me.DirectorySearcher = New System.DirectoryServices.DirectorySearcher()
        Me.chkMultiMeasurement = New System.Windows.Forms.CheckBox()
        Me.chkExpertDisplay = New System.Windows.Forms.CheckBox()
        Me.trkProfile = New System.Windows.Forms.TrackBar()
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.chkPLYtoClient = New System.Windows.Forms.CheckBox()
        Me.chkUseSmoothing = New System.Windows.Forms.CheckBox()
        Me.Smooth_lbl = New System.Windows.Forms.Label()
        Me.txtSmoothCount = New System.Windows.Forms.TextBox()
        Me.chkShowAdvanceVollbild = New System.Windows.Forms.CheckBox()
        Me.chkShowFlash = New System.Windows.Forms.CheckBox()
        Me.txtAutoStart = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grpFullScreen = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPromille = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAutoBMIDisplay = New System.Windows.Forms.TextBox()
        Me.txtAutoBMIReport = New System.Windows.Forms.TextBox()
        Me.chkFlash = New System.Windows.Forms.CheckBox()
        Me.chkSaveR3D = New System.Windows.Forms.CheckBox()
        Me.chkSaveNote = New System.Windows.Forms.CheckBox()
        Me.chkMirror = New System.Windows.Forms.CheckBox()
        Me.grp_Quality = New System.Windows.Forms.GroupBox()
        Me.rdo_Quality_100 = New System.Windows.Forms.RadioButton()
        Me.rdo_Quality_25 = New System.Windows.Forms.RadioButton()
        Me.rdo_Quality_50 = New System.Windows.Forms.RadioButton()
        Me.grp_BalanceBoard = New System.Windows.Forms.GroupBox()
        Me.cog_Sensibility = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkUseBalanceBoard = New System.Windows.Forms.CheckBox()
        Me.grpVideo = New System.Windows.Forms.GroupBox()
        Me.btn75FPS = New System.Windows.Forms.RadioButton()
        Me.btn15FPS = New System.Windows.Forms.RadioButton()
        Me.btn30fps = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRecordTime = New System.Windows.Forms.TextBox()
        Me.grpCombine = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCombineYFaktor = New System.Windows.Forms.TextBox()
        Me.txtCombineXFaktor = New System.Windows.Forms.TextBox()
        Me.chkUseCombine = New System.Windows.Forms.CheckBox()
        Me.chkFlip = New System.Windows.Forms.CheckBox()
        Me.grpSpeedDelay = New System.Windows.Forms.GroupBox()
        Me.lblCombine = New System.Windows.Forms.Label()
        Me.txtCombineLoop = New System.Windows.Forms.TextBox()
        Me.lblDepths = New System.Windows.Forms.Label()
        Me.txtDepthsLoop = New System.Windows.Forms.TextBox()
        Me.lblFrameReady = New System.Windows.Forms.Label()
        Me.txtFrameReadyLoop = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btn_PLYViewerSettings = New System.Windows.Forms.Button()
        Me.chkVideo4zu3 = New System.Windows.Forms.CheckBox()
        Me.SideCam_Rahmen = New System.Windows.Forms.GroupBox()
        Me.chkSideCam = New System.Windows.Forms.CheckBox()
        Me.SideCamList = New System.Windows.Forms.ListBox()
        Me.Podocam_Rahmen = New System.Windows.Forms.GroupBox()
        Me.chkPodoCam = New System.Windows.Forms.CheckBox()
        Me.PodoCamList = New System.Windows.Forms.ListBox()
        Me.grpCamResolution = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CamHeight = New System.Windows.Forms.TextBox()
        Me.CamWidth = New System.Windows.Forms.TextBox()
        Me.chkAskBefore = New System.Windows.Forms.CheckBox()
        Me.grpDefaultDistance.SuspendLayout()
        CType(Me.trkProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFullScreen.SuspendLayout()
        Me.grp_Quality.SuspendLayout()
        Me.grp_BalanceBoard.SuspendLayout()
        Me.grpVideo.SuspendLayout()
        Me.grpCombine.SuspendLayout()
        Me.grpSpeedDelay.SuspendLayout()
        Me.SideCam_Rahmen.SuspendLayout()
        Me.Podocam_Rahmen.SuspendLayout()
        Me.grpCamResolution.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAutoMeasureStart
        '
        Me.chkAutoMeasureStart.AutoSize = True
        Me.chkAutoMeasureStart.Location = New System.Drawing.Point(20, 155)
        Me.chkAutoMeasureStart.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAutoMeasureStart.Name = "chkAutoMeasureStart"
        Me.chkAutoMeasureStart.Size = New System.Drawing.Size(117, 17)
        Me.chkAutoMeasureStart.TabIndex = 4
        Me.chkAutoMeasureStart.Text = "Auto Measure Start"
        Me.chkAutoMeasureStart.UseVisualStyleBackColor = True
        '
        'chkAutoProgramEnd
        '
        Me.chkAutoProgramEnd.AutoSize = True
        Me.chkAutoProgramEnd.Location = New System.Drawing.Point(20, 183)
        Me.chkAutoProgramEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAutoProgramEnd.Name = "chkAutoProgramEnd"
        Me.chkAutoProgramEnd.Size = New System.Drawing.Size(112, 17)
        Me.chkAutoProgramEnd.TabIndex = 6
        Me.chkAutoProgramEnd.Text = "Auto Program End"
        Me.chkAutoProgramEnd.UseVisualStyleBackColor = True
        '
        'grpDefaultDistance
        '
        Me.grpDefaultDistance.Controls.Add(Me.Label2)
        Me.grpDefaultDistance.Controls.Add(Me.Label1)
        Me.grpDefaultDistance.Controls.Add(Me.txtDistanceMax2)
        Me.grpDefaultDistance.Controls.Add(Me.txtDistanceMin2)
        Me.grpDefaultDistance.Controls.Add(Me.txtDistanceMax1)
        Me.grpDefaultDistance.Controls.Add(Me.txtDistanceMin1)
        Me.grpDefaultDistance.Location = New System.Drawing.Point(17, 389)
        Me.grpDefaultDistance.Margin = New System.Windows.Forms.Padding(4)
        Me.grpDefaultDistance.Name = "grpDefaultDistance"
        Me.grpDefaultDistance.Padding = New System.Windows.Forms.Padding(4)
        Me.grpDefaultDistance.Size = New System.Drawing.Size(275, 79)
        Me.grpDefaultDistance.TabIndex = 7
        Me.grpDefaultDistance.TabStop = False
        Me.grpDefaultDistance.Text = "Default Distance"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(104, 56)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Set 2 (cm)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(104, 28)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Set 1 (cm)"
        '
        'txtDistanceMax2
        '
        Me.txtDistanceMax2.Location = New System.Drawing.Point(167, 49)
        Me.txtDistanceMax2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDistanceMax2.Name = "txtDistanceMax2"
        Me.txtDistanceMax2.Size = New System.Drawing.Size(92, 20)
        Me.txtDistanceMax2.TabIndex = 3
        '
        'txtDistanceMin2
        '
        Me.txtDistanceMin2.Location = New System.Drawing.Point(9, 49)
        Me.txtDistanceMin2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDistanceMin2.Name = "txtDistanceMin2"
        Me.txtDistanceMin2.Size = New System.Drawing.Size(92, 20)
        Me.txtDistanceMin2.TabIndex = 2
        '
        'txtDistanceMax1
        '
        Me.txtDistanceMax1.Location = New System.Drawing.Point(167, 20)
        Me.txtDistanceMax1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDistanceMax1.Name = "txtDistanceMax1"
        Me.txtDistanceMax1.Size = New System.Drawing.Size(92, 20)
        Me.txtDistanceMax1.TabIndex = 1
        '
        'txtDistanceMin1
        '
        Me.txtDistanceMin1.Location = New System.Drawing.Point(8, 21)
        Me.txtDistanceMin1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDistanceMin1.Name = "txtDistanceMin1"
        Me.txtDistanceMin1.Size = New System.Drawing.Size(92, 20)
        Me.txtDistanceMin1.TabIndex = 0
        '
        'chkAutoPLY
        '
        Me.chkAutoPLY.AutoSize = True
        Me.chkAutoPLY.Location = New System.Drawing.Point(208, 150)
        Me.chkAutoPLY.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAutoPLY.Name = "chkAutoPLY"
        Me.chkAutoPLY.Size = New System.Drawing.Size(127, 17)
        Me.chkAutoPLY.TabIndex = 8
        Me.chkAutoPLY.Text = "Auto Display PLY-File"
        Me.chkAutoPLY.UseVisualStyleBackColor = True
        '
        'cmbUnits
        '
        Me.cmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnits.FormattingEnabled = True
        Me.cmbUnits.Items.AddRange(New Object() {"Centimeters", "Inches", "Meters", "Feet"})
        Me.cmbUnits.Location = New System.Drawing.Point(339, 471)
        Me.cmbUnits.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.Size = New System.Drawing.Size(88, 21)
        Me.cmbUnits.TabIndex = 32
        '
        'DirectorySearcher
        '
        Me.DirectorySearcher.ClientTimeout = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher.ServerPageTimeLimit = System.TimeSpan.Parse("-00:00:01")
        Me.DirectorySearcher.ServerTimeLimit = System.TimeSpan.Parse("-00:00:01")
        '
        'chkMultiMeasurement
        '
        Me.chkMultiMeasurement.AutoSize = True
        Me.chkMultiMeasurement.Location = New System.Drawing.Point(20, 212)
        Me.chkMultiMeasurement.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMultiMeasurement.Name = "chkMultiMeasurement"
        Me.chkMultiMeasurement.Size = New System.Drawing.Size(115, 17)
        Me.chkMultiMeasurement.TabIndex = 36
        Me.chkMultiMeasurement.Text = "Multi Measurement"
        Me.chkMultiMeasurement.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkMultiMeasurement.UseVisualStyleBackColor = True
        '
        'chkExpertDisplay
        '
        Me.chkExpertDisplay.AutoSize = True
        Me.chkExpertDisplay.Location = New System.Drawing.Point(208, 121)
        Me.chkExpertDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.chkExpertDisplay.Name = "chkExpertDisplay"
        Me.chkExpertDisplay.Size = New System.Drawing.Size(93, 17)
        Me.chkExpertDisplay.TabIndex = 37
        Me.chkExpertDisplay.Text = "Expert Display"
        Me.chkExpertDisplay.UseVisualStyleBackColor = True
        '
        'trkProfile
        '
        Me.trkProfile.LargeChange = 1
        Me.trkProfile.Location = New System.Drawing.Point(328, 409)
        Me.trkProfile.Margin = New System.Windows.Forms.Padding(4)
        Me.trkProfile.Minimum = 1
        Me.trkProfile.Name = "trkProfile"
        Me.trkProfile.Size = New System.Drawing.Size(144, 45)
        Me.trkProfile.TabIndex = 38
        Me.trkProfile.Value = 1
        '
        'lblProfile
        '
        Me.lblProfile.AutoSize = True
        Me.lblProfile.Location = New System.Drawing.Point(339, 389)
        Me.lblProfile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.Size = New System.Drawing.Size(74, 13)
        Me.lblProfile.TabIndex = 39
        Me.lblProfile.Text = "Profile Deepth"
        '
        'chkPLYtoClient
        '
        Me.chkPLYtoClient.AutoSize = True
        Me.chkPLYtoClient.Location = New System.Drawing.Point(225, 204)
        Me.chkPLYtoClient.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPLYtoClient.Name = "chkPLYtoClient"
        Me.chkPLYtoClient.Size = New System.Drawing.Size(119, 17)
        Me.chkPLYtoClient.TabIndex = 40
        Me.chkPLYtoClient.Text = "check PLY to client"
        Me.chkPLYtoClient.UseVisualStyleBackColor = True
        '
        'chkUseSmoothing
        '
        Me.chkUseSmoothing.AutoSize = True
        Me.chkUseSmoothing.Location = New System.Drawing.Point(453, 131)
        Me.chkUseSmoothing.Margin = New System.Windows.Forms.Padding(4)
        Me.chkUseSmoothing.Name = "chkUseSmoothing"
        Me.chkUseSmoothing.Size = New System.Drawing.Size(98, 17)
        Me.chkUseSmoothing.TabIndex = 41
        Me.chkUseSmoothing.Text = "Use Smoothing"
        Me.chkUseSmoothing.UseVisualStyleBackColor = True
        '
        'Smooth_lbl
        '
        Me.Smooth_lbl.AutoSize = True
        Me.Smooth_lbl.Location = New System.Drawing.Point(11, 354)
        Me.Smooth_lbl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Smooth_lbl.Name = "Smooth_lbl"
        Me.Smooth_lbl.Size = New System.Drawing.Size(74, 13)
        Me.Smooth_lbl.TabIndex = 42
        Me.Smooth_lbl.Text = "Smooth-Count"
        '
        'txtSmoothCount
        '
        Me.txtSmoothCount.Location = New System.Drawing.Point(113, 350)
        Me.txtSmoothCount.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSmoothCount.Name = "txtSmoothCount"
        Me.txtSmoothCount.Size = New System.Drawing.Size(81, 20)
        Me.txtSmoothCount.TabIndex = 43
        Me.txtSmoothCount.Text = "txtSmoothCount"
        '
        'chkShowAdvanceVollbild
        '
        Me.chkShowAdvanceVollbild.AutoSize = True
        Me.chkShowAdvanceVollbild.Location = New System.Drawing.Point(21, 23)
        Me.chkShowAdvanceVollbild.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowAdvanceVollbild.Name = "chkShowAdvanceVollbild"
        Me.chkShowAdvanceVollbild.Size = New System.Drawing.Size(162, 17)
        Me.chkShowAdvanceVollbild.TabIndex = 44
        Me.chkShowAdvanceVollbild.Text = "advance fullscreen functions"
        Me.chkShowAdvanceVollbild.UseVisualStyleBackColor = True
        '
        'chkShowFlash
        '
        Me.chkShowFlash.AutoSize = True
        Me.chkShowFlash.Location = New System.Drawing.Point(21, 52)
        Me.chkShowFlash.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowFlash.Name = "chkShowFlash"
        Me.chkShowFlash.Size = New System.Drawing.Size(124, 17)
        Me.chkShowFlash.TabIndex = 45
        Me.chkShowFlash.Text = "fullscreen show flash"
        Me.chkShowFlash.UseVisualStyleBackColor = True
        '
        'txtAutoStart
        '
        Me.txtAutoStart.Location = New System.Drawing.Point(21, 122)
        Me.txtAutoStart.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAutoStart.Name = "txtAutoStart"
        Me.txtAutoStart.Size = New System.Drawing.Size(87, 20)
        Me.txtAutoStart.TabIndex = 46
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 122)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "sec. to restart"
        '
        'grpFullScreen
        '
        Me.grpFullScreen.Controls.Add(Me.Label6)
        Me.grpFullScreen.Controls.Add(Me.txtPromille)
        Me.grpFullScreen.Controls.Add(Me.Label5)
        Me.grpFullScreen.Controls.Add(Me.Label4)
        Me.grpFullScreen.Controls.Add(Me.txtAutoBMIDisplay)
        Me.grpFullScreen.Controls.Add(Me.txtAutoBMIReport)
        Me.grpFullScreen.Controls.Add(Me.chkFlash)
        Me.grpFullScreen.Controls.Add(Me.chkShowAdvanceVollbild)
        Me.grpFullScreen.Controls.Add(Me.Label3)
        Me.grpFullScreen.Controls.Add(Me.chkShowFlash)
        Me.grpFullScreen.Controls.Add(Me.txtAutoStart)
        Me.grpFullScreen.Location = New System.Drawing.Point(453, 150)
        Me.grpFullScreen.Margin = New System.Windows.Forms.Padding(4)
        Me.grpFullScreen.Name = "grpFullScreen"
        Me.grpFullScreen.Padding = New System.Windows.Forms.Padding(4)
        Me.grpFullScreen.Size = New System.Drawing.Size(257, 252)
        Me.grpFullScreen.TabIndex = 48
        Me.grpFullScreen.TabStop = False
        Me.grpFullScreen.Text = "Fullscreen"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(117, 224)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 13)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "0/00 Berechnung"
        '
        'txtPromille
        '
        Me.txtPromille.Location = New System.Drawing.Point(21, 224)
        Me.txtPromille.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPromille.Name = "txtPromille"
        Me.txtPromille.Size = New System.Drawing.Size(87, 20)
        Me.txtPromille.TabIndex = 53
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(117, 183)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "sec. BMI Display"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(117, 154)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "sec. to BMI Report"
        '
        'txtAutoBMIDisplay
        '
        Me.txtAutoBMIDisplay.Location = New System.Drawing.Point(21, 183)
        Me.txtAutoBMIDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAutoBMIDisplay.Name = "txtAutoBMIDisplay"
        Me.txtAutoBMIDisplay.Size = New System.Drawing.Size(87, 20)
        Me.txtAutoBMIDisplay.TabIndex = 50
        '
        'txtAutoBMIReport
        '
        Me.txtAutoBMIReport.Location = New System.Drawing.Point(21, 154)
        Me.txtAutoBMIReport.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAutoBMIReport.Name = "txtAutoBMIReport"
        Me.txtAutoBMIReport.Size = New System.Drawing.Size(87, 20)
        Me.txtAutoBMIReport.TabIndex = 49
        '
        'chkFlash
        '
        Me.chkFlash.AutoSize = True
        Me.chkFlash.Location = New System.Drawing.Point(47, 82)
        Me.chkFlash.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFlash.Name = "chkFlash"
        Me.chkFlash.Size = New System.Drawing.Size(73, 17)
        Me.chkFlash.TabIndex = 48
        Me.chkFlash.Text = "BMI Flash"
        Me.chkFlash.UseVisualStyleBackColor = True
        '
        'chkSaveR3D
        '
        Me.chkSaveR3D.AutoSize = True
        Me.chkSaveR3D.Location = New System.Drawing.Point(225, 229)
        Me.chkSaveR3D.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSaveR3D.Name = "chkSaveR3D"
        Me.chkSaveR3D.Size = New System.Drawing.Size(86, 17)
        Me.chkSaveR3D.TabIndex = 49
        Me.chkSaveR3D.Text = "save .r3d file"
        Me.chkSaveR3D.UseVisualStyleBackColor = True
        '
        'chkSaveNote
        '
        Me.chkSaveNote.AutoSize = True
        Me.chkSaveNote.Location = New System.Drawing.Point(208, 258)
        Me.chkSaveNote.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSaveNote.Name = "chkSaveNote"
        Me.chkSaveNote.Size = New System.Drawing.Size(73, 17)
        Me.chkSaveNote.TabIndex = 50
        Me.chkSaveNote.Text = "save note"
        Me.chkSaveNote.UseVisualStyleBackColor = True
        '
        'chkMirror
        '
        Me.chkMirror.AutoSize = True
        Me.chkMirror.Location = New System.Drawing.Point(20, 254)
        Me.chkMirror.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMirror.Name = "chkMirror"
        Me.chkMirror.Size = New System.Drawing.Size(52, 17)
        Me.chkMirror.TabIndex = 51
        Me.chkMirror.Text = "Mirror"
        Me.chkMirror.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkMirror.UseVisualStyleBackColor = True
        '
        'grp_Quality
        '
        Me.grp_Quality.Controls.Add(Me.rdo_Quality_100)
        Me.grp_Quality.Controls.Add(Me.rdo_Quality_25)
        Me.grp_Quality.Controls.Add(Me.rdo_Quality_50)
        Me.grp_Quality.Location = New System.Drawing.Point(208, 285)
        Me.grp_Quality.Margin = New System.Windows.Forms.Padding(4)
        Me.grp_Quality.Name = "grp_Quality"
        Me.grp_Quality.Padding = New System.Windows.Forms.Padding(4)
        Me.grp_Quality.Size = New System.Drawing.Size(127, 101)
        Me.grp_Quality.TabIndex = 55
        Me.grp_Quality.TabStop = False
        Me.grp_Quality.Text = "Quality"
        '
        'rdo_Quality_100
        '
        Me.rdo_Quality_100.AutoSize = True
        Me.rdo_Quality_100.Location = New System.Drawing.Point(8, 27)
        Me.rdo_Quality_100.Margin = New System.Windows.Forms.Padding(4)
        Me.rdo_Quality_100.Name = "rdo_Quality_100"
        Me.rdo_Quality_100.Size = New System.Drawing.Size(82, 17)
        Me.rdo_Quality_100.TabIndex = 51
        Me.rdo_Quality_100.Text = "Save 100 %"
        Me.rdo_Quality_100.UseVisualStyleBackColor = True
        '
        'rdo_Quality_25
        '
        Me.rdo_Quality_25.AutoSize = True
        Me.rdo_Quality_25.Location = New System.Drawing.Point(8, 74)
        Me.rdo_Quality_25.Margin = New System.Windows.Forms.Padding(4)
        Me.rdo_Quality_25.Name = "rdo_Quality_25"
        Me.rdo_Quality_25.Size = New System.Drawing.Size(76, 17)
        Me.rdo_Quality_25.TabIndex = 53
        Me.rdo_Quality_25.Text = "Save 25 %"
        Me.rdo_Quality_25.UseVisualStyleBackColor = True
        '
        'rdo_Quality_50
        '
        Me.rdo_Quality_50.AutoSize = True
        Me.rdo_Quality_50.Location = New System.Drawing.Point(8, 48)
        Me.rdo_Quality_50.Margin = New System.Windows.Forms.Padding(4)
        Me.rdo_Quality_50.Name = "rdo_Quality_50"
        Me.rdo_Quality_50.Size = New System.Drawing.Size(76, 17)
        Me.rdo_Quality_50.TabIndex = 52
        Me.rdo_Quality_50.Text = "Save 50 %"
        Me.rdo_Quality_50.UseVisualStyleBackColor = True
        '
        'grp_BalanceBoard
        '
        Me.grp_BalanceBoard.Controls.Add(Me.cog_Sensibility)
        Me.grp_BalanceBoard.Controls.Add(Me.Label7)
        Me.grp_BalanceBoard.Controls.Add(Me.chkUseBalanceBoard)
        Me.grp_BalanceBoard.Location = New System.Drawing.Point(484, 457)
        Me.grp_BalanceBoard.Margin = New System.Windows.Forms.Padding(4)
        Me.grp_BalanceBoard.Name = "grp_BalanceBoard"
        Me.grp_BalanceBoard.Padding = New System.Windows.Forms.Padding(4)
        Me.grp_BalanceBoard.Size = New System.Drawing.Size(226, 94)
        Me.grp_BalanceBoard.TabIndex = 56
        Me.grp_BalanceBoard.TabStop = False
        Me.grp_BalanceBoard.Text = "Balance"
        '
        'cog_Sensibility
        '
        Me.cog_Sensibility.Location = New System.Drawing.Point(141, 52)
        Me.cog_Sensibility.Margin = New System.Windows.Forms.Padding(4)
        Me.cog_Sensibility.Name = "cog_Sensibility"
        Me.cog_Sensibility.Size = New System.Drawing.Size(69, 20)
        Me.cog_Sensibility.TabIndex = 44
        Me.cog_Sensibility.Text = "100"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 60)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "cog Sensibility %"
        '
        'chkUseBalanceBoard
        '
        Me.chkUseBalanceBoard.AutoSize = True
        Me.chkUseBalanceBoard.Location = New System.Drawing.Point(8, 23)
        Me.chkUseBalanceBoard.Margin = New System.Windows.Forms.Padding(4)
        Me.chkUseBalanceBoard.Name = "chkUseBalanceBoard"
        Me.chkUseBalanceBoard.Size = New System.Drawing.Size(115, 17)
        Me.chkUseBalanceBoard.TabIndex = 42
        Me.chkUseBalanceBoard.Text = "Use BalanceBoard"
        Me.chkUseBalanceBoard.UseVisualStyleBackColor = True
        '
        'grpVideo
        '
        Me.grpVideo.Controls.Add(Me.btn75FPS)
        Me.grpVideo.Controls.Add(Me.btn15FPS)
        Me.grpVideo.Controls.Add(Me.btn30fps)
        Me.grpVideo.Controls.Add(Me.Label8)
        Me.grpVideo.Controls.Add(Me.txtRecordTime)
        Me.grpVideo.Location = New System.Drawing.Point(20, 476)
        Me.grpVideo.Margin = New System.Windows.Forms.Padding(4)
        Me.grpVideo.Name = "grpVideo"
        Me.grpVideo.Padding = New System.Windows.Forms.Padding(4)
        Me.grpVideo.Size = New System.Drawing.Size(271, 90)
        Me.grpVideo.TabIndex = 57
        Me.grpVideo.TabStop = False
        Me.grpVideo.Text = "Video"
        '
        'btn75FPS
        '
        Me.btn75FPS.AutoSize = True
        Me.btn75FPS.Location = New System.Drawing.Point(175, 59)
        Me.btn75FPS.Margin = New System.Windows.Forms.Padding(4)
        Me.btn75FPS.Name = "btn75FPS"
        Me.btn75FPS.Size = New System.Drawing.Size(48, 17)
        Me.btn75FPS.TabIndex = 51
        Me.btn75FPS.TabStop = True
        Me.btn75FPS.Text = "25 %"
        Me.btn75FPS.UseVisualStyleBackColor = True
        '
        'btn15FPS
        '
        Me.btn15FPS.AutoSize = True
        Me.btn15FPS.Location = New System.Drawing.Point(95, 59)
        Me.btn15FPS.Margin = New System.Windows.Forms.Padding(4)
        Me.btn15FPS.Name = "btn15FPS"
        Me.btn15FPS.Size = New System.Drawing.Size(48, 17)
        Me.btn15FPS.TabIndex = 50
        Me.btn15FPS.TabStop = True
        Me.btn15FPS.Text = "50 %"
        Me.btn15FPS.UseVisualStyleBackColor = True
        '
        'btn30fps
        '
        Me.btn30fps.AutoSize = True
        Me.btn30fps.Location = New System.Drawing.Point(11, 59)
        Me.btn30fps.Margin = New System.Windows.Forms.Padding(4)
        Me.btn30fps.Name = "btn30fps"
        Me.btn30fps.Size = New System.Drawing.Size(54, 17)
        Me.btn30fps.TabIndex = 49
        Me.btn30fps.TabStop = True
        Me.btn30fps.Text = "100 %"
        Me.btn30fps.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(104, 27)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "sec. record time"
        '
        'txtRecordTime
        '
        Me.txtRecordTime.Location = New System.Drawing.Point(8, 23)
        Me.txtRecordTime.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRecordTime.Name = "txtRecordTime"
        Me.txtRecordTime.Size = New System.Drawing.Size(87, 20)
        Me.txtRecordTime.TabIndex = 47
        '
        'grpCombine
        '
        Me.grpCombine.Controls.Add(Me.Label10)
        Me.grpCombine.Controls.Add(Me.Label9)
        Me.grpCombine.Controls.Add(Me.txtCombineYFaktor)
        Me.grpCombine.Controls.Add(Me.txtCombineXFaktor)
        Me.grpCombine.Controls.Add(Me.chkUseCombine)
        Me.grpCombine.Location = New System.Drawing.Point(718, 155)
        Me.grpCombine.Margin = New System.Windows.Forms.Padding(4)
        Me.grpCombine.Name = "grpCombine"
        Me.grpCombine.Padding = New System.Windows.Forms.Padding(4)
        Me.grpCombine.Size = New System.Drawing.Size(232, 133)
        Me.grpCombine.TabIndex = 60
        Me.grpCombine.TabStop = False
        Me.grpCombine.Text = "Combine"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 86)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 13)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "YFactor"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 58)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 49
        Me.Label9.Text = "XFactor"
        '
        'txtCombineYFaktor
        '
        Me.txtCombineYFaktor.Location = New System.Drawing.Point(75, 86)
        Me.txtCombineYFaktor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCombineYFaktor.Name = "txtCombineYFaktor"
        Me.txtCombineYFaktor.Size = New System.Drawing.Size(87, 20)
        Me.txtCombineYFaktor.TabIndex = 48
        '
        'txtCombineXFaktor
        '
        Me.txtCombineXFaktor.Location = New System.Drawing.Point(75, 53)
        Me.txtCombineXFaktor.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCombineXFaktor.Name = "txtCombineXFaktor"
        Me.txtCombineXFaktor.Size = New System.Drawing.Size(87, 20)
        Me.txtCombineXFaktor.TabIndex = 47
        '
        'chkUseCombine
        '
        Me.chkUseCombine.AutoSize = True
        Me.chkUseCombine.Location = New System.Drawing.Point(20, 25)
        Me.chkUseCombine.Margin = New System.Windows.Forms.Padding(4)
        Me.chkUseCombine.Name = "chkUseCombine"
        Me.chkUseCombine.Size = New System.Drawing.Size(89, 17)
        Me.chkUseCombine.TabIndex = 42
        Me.chkUseCombine.Text = "Use Combine"
        Me.chkUseCombine.UseVisualStyleBackColor = True
        '
        'chkFlip
        '
        Me.chkFlip.AutoSize = True
        Me.chkFlip.Location = New System.Drawing.Point(20, 277)
        Me.chkFlip.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFlip.Name = "chkFlip"
        Me.chkFlip.Size = New System.Drawing.Size(42, 17)
        Me.chkFlip.TabIndex = 61
        Me.chkFlip.Text = "Flip"
        Me.chkFlip.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkFlip.UseVisualStyleBackColor = True
        '
        'grpSpeedDelay
        '
        Me.grpSpeedDelay.Controls.Add(Me.lblCombine)
        Me.grpSpeedDelay.Controls.Add(Me.txtCombineLoop)
        Me.grpSpeedDelay.Controls.Add(Me.lblDepths)
        Me.grpSpeedDelay.Controls.Add(Me.txtDepthsLoop)
        Me.grpSpeedDelay.Controls.Add(Me.lblFrameReady)
        Me.grpSpeedDelay.Controls.Add(Me.txtFrameReadyLoop)
        Me.grpSpeedDelay.Location = New System.Drawing.Point(718, 294)
        Me.grpSpeedDelay.Margin = New System.Windows.Forms.Padding(4)
        Me.grpSpeedDelay.Name = "grpSpeedDelay"
        Me.grpSpeedDelay.Padding = New System.Windows.Forms.Padding(4)
        Me.grpSpeedDelay.Size = New System.Drawing.Size(232, 222)
        Me.grpSpeedDelay.TabIndex = 62
        Me.grpSpeedDelay.TabStop = False
        Me.grpSpeedDelay.Text = "Speed"
        Me.grpSpeedDelay.Visible = False
        '
        'lblCombine
        '
        Me.lblCombine.Location = New System.Drawing.Point(12, 92)
        Me.lblCombine.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCombine.Name = "lblCombine"
        Me.lblCombine.Size = New System.Drawing.Size(100, 28)
        Me.lblCombine.TabIndex = 55
        Me.lblCombine.Text = "Combine"
        Me.lblCombine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCombineLoop
        '
        Me.txtCombineLoop.Location = New System.Drawing.Point(120, 92)
        Me.txtCombineLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCombineLoop.Name = "txtCombineLoop"
        Me.txtCombineLoop.Size = New System.Drawing.Size(87, 20)
        Me.txtCombineLoop.TabIndex = 54
        '
        'lblDepths
        '
        Me.lblDepths.Location = New System.Drawing.Point(8, 60)
        Me.lblDepths.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDepths.Name = "lblDepths"
        Me.lblDepths.Size = New System.Drawing.Size(104, 21)
        Me.lblDepths.TabIndex = 53
        Me.lblDepths.Text = "Depths"
        Me.lblDepths.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDepthsLoop
        '
        Me.txtDepthsLoop.Location = New System.Drawing.Point(120, 57)
        Me.txtDepthsLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDepthsLoop.Name = "txtDepthsLoop"
        Me.txtDepthsLoop.Size = New System.Drawing.Size(87, 20)
        Me.txtDepthsLoop.TabIndex = 52
        '
        'lblFrameReady
        '
        Me.lblFrameReady.Location = New System.Drawing.Point(12, 28)
        Me.lblFrameReady.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrameReady.Name = "lblFrameReady"
        Me.lblFrameReady.Size = New System.Drawing.Size(100, 18)
        Me.lblFrameReady.TabIndex = 51
        Me.lblFrameReady.Text = "FrameReady"
        Me.lblFrameReady.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFrameReadyLoop
        '
        Me.txtFrameReadyLoop.Location = New System.Drawing.Point(120, 25)
        Me.txtFrameReadyLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFrameReadyLoop.Name = "txtFrameReadyLoop"
        Me.txtFrameReadyLoop.Size = New System.Drawing.Size(87, 20)
        Me.txtFrameReadyLoop.TabIndex = 50
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = My.Resources.Resources.Alert05
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancel.Location = New System.Drawing.Point(838, 535)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(97, 52)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.Alert11
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(718, 535)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(97, 52)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btn_PLYViewerSettings
        '
        Me.btn_PLYViewerSettings.Location = New System.Drawing.Point(17, 13)
        Me.btn_PLYViewerSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_PLYViewerSettings.Name = "btn_PLYViewerSettings"
        Me.btn_PLYViewerSettings.Size = New System.Drawing.Size(159, 84)
        Me.btn_PLYViewerSettings.TabIndex = 63
        Me.btn_PLYViewerSettings.Text = "PLY-Viewer Settings"
        Me.btn_PLYViewerSettings.UseVisualStyleBackColor = True
        '
        'chkVideo4zu3
        '
        Me.chkVideo4zu3.AutoSize = True
        Me.chkVideo4zu3.BackColor = System.Drawing.SystemColors.Control
        Me.chkVideo4zu3.Location = New System.Drawing.Point(20, 306)
        Me.chkVideo4zu3.Margin = New System.Windows.Forms.Padding(4)
        Me.chkVideo4zu3.Name = "chkVideo4zu3"
        Me.chkVideo4zu3.Size = New System.Drawing.Size(92, 17)
        Me.chkVideo4zu3.TabIndex = 64
        Me.chkVideo4zu3.Text = "HD-Video 4/3"
        Me.chkVideo4zu3.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.chkVideo4zu3.UseVisualStyleBackColor = False
        '
        'SideCam_Rahmen
        '
        Me.SideCam_Rahmen.Controls.Add(Me.chkSideCam)
        Me.SideCam_Rahmen.Controls.Add(Me.SideCamList)
        Me.SideCam_Rahmen.Location = New System.Drawing.Point(544, 12)
        Me.SideCam_Rahmen.Name = "SideCam_Rahmen"
        Me.SideCam_Rahmen.Size = New System.Drawing.Size(200, 97)
        Me.SideCam_Rahmen.TabIndex = 65
        Me.SideCam_Rahmen.TabStop = False
        Me.SideCam_Rahmen.Text = "SideCam"
        '
        'chkSideCam
        '
        Me.chkSideCam.AutoSize = True
        Me.chkSideCam.Location = New System.Drawing.Point(18, 18)
        Me.chkSideCam.Name = "chkSideCam"
        Me.chkSideCam.Size = New System.Drawing.Size(90, 17)
        Me.chkSideCam.TabIndex = 1
        Me.chkSideCam.Text = "Use SideCam"
        Me.chkSideCam.UseVisualStyleBackColor = True
        '
        'SideCamList
        '
        Me.SideCamList.FormattingEnabled = True
        Me.SideCamList.Location = New System.Drawing.Point(18, 37)
        Me.SideCamList.Name = "SideCamList"
        Me.SideCamList.Size = New System.Drawing.Size(163, 43)
        Me.SideCamList.TabIndex = 0
        '
        'Podocam_Rahmen
        '
        Me.Podocam_Rahmen.Controls.Add(Me.chkPodoCam)
        Me.Podocam_Rahmen.Controls.Add(Me.PodoCamList)
        Me.Podocam_Rahmen.Location = New System.Drawing.Point(750, 12)
        Me.Podocam_Rahmen.Name = "Podocam_Rahmen"
        Me.Podocam_Rahmen.Size = New System.Drawing.Size(200, 97)
        Me.Podocam_Rahmen.TabIndex = 66
        Me.Podocam_Rahmen.TabStop = False
        Me.Podocam_Rahmen.Text = "PodoCam"
        '
        'chkPodoCam
        '
        Me.chkPodoCam.AutoSize = True
        Me.chkPodoCam.Location = New System.Drawing.Point(18, 19)
        Me.chkPodoCam.Name = "chkPodoCam"
        Me.chkPodoCam.Size = New System.Drawing.Size(94, 17)
        Me.chkPodoCam.TabIndex = 2
        Me.chkPodoCam.Text = "Use PodoCam"
        Me.chkPodoCam.UseVisualStyleBackColor = True
        '
        'PodoCamList
        '
        Me.PodoCamList.FormattingEnabled = True
        Me.PodoCamList.Location = New System.Drawing.Point(18, 37)
        Me.PodoCamList.Name = "PodoCamList"
        Me.PodoCamList.Size = New System.Drawing.Size(163, 43)
        Me.PodoCamList.TabIndex = 0
        '
        'grpCamResolution
        '
        Me.grpCamResolution.Controls.Add(Me.Label12)
        Me.grpCamResolution.Controls.Add(Me.Label11)
        Me.grpCamResolution.Controls.Add(Me.CamHeight)
        Me.grpCamResolution.Controls.Add(Me.CamWidth)
        Me.grpCamResolution.Location = New System.Drawing.Point(358, 13)
        Me.grpCamResolution.Name = "grpCamResolution"
        Me.grpCamResolution.Size = New System.Drawing.Size(180, 96)
        Me.grpCamResolution.TabIndex = 67
        Me.grpCamResolution.TabStop = False
        Me.grpCamResolution.Text = "Cam Resolution"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(34, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Width"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(34, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Height"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CamHeight
        '
        Me.CamHeight.Location = New System.Drawing.Point(86, 56)
        Me.CamHeight.Name = "CamHeight"
        Me.CamHeight.Size = New System.Drawing.Size(77, 20)
        Me.CamHeight.TabIndex = 1
        '
        'CamWidth
        '
        Me.CamWidth.Location = New System.Drawing.Point(86, 33)
        Me.CamWidth.Name = "CamWidth"
        Me.CamWidth.Size = New System.Drawing.Size(77, 20)
        Me.CamWidth.TabIndex = 0
        '
        'chkAskBefore
        '
        Me.chkAskBefore.AutoSize = True
        Me.chkAskBefore.Location = New System.Drawing.Point(208, 180)
        Me.chkAskBefore.Name = "chkAskBefore"
        Me.chkAskBefore.Size = New System.Drawing.Size(76, 17)
        Me.chkAskBefore.TabIndex = 68
        Me.chkAskBefore.Text = "ask before"
        Me.chkAskBefore.UseVisualStyleBackColor = True
        '
        'frm_Settings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(974, 611)
        Me.Controls.Add(Me.chkAskBefore)
        Me.Controls.Add(Me.grpCamResolution)
        Me.Controls.Add(Me.Podocam_Rahmen)
        Me.Controls.Add(Me.SideCam_Rahmen)
        Me.Controls.Add(Me.chkVideo4zu3)
        Me.Controls.Add(Me.btn_PLYViewerSettings)
        Me.Controls.Add(Me.grpSpeedDelay)
        Me.Controls.Add(Me.chkFlip)
        Me.Controls.Add(Me.grpCombine)
        Me.Controls.Add(Me.grpVideo)
        Me.Controls.Add(Me.grp_BalanceBoard)
        Me.Controls.Add(Me.grp_Quality)
        Me.Controls.Add(Me.chkMirror)
        Me.Controls.Add(Me.chkSaveNote)
        Me.Controls.Add(Me.chkSaveR3D)
        Me.Controls.Add(Me.grpFullScreen)
        Me.Controls.Add(Me.txtSmoothCount)
        Me.Controls.Add(Me.Smooth_lbl)
        Me.Controls.Add(Me.chkUseSmoothing)
        Me.Controls.Add(Me.chkPLYtoClient)
        Me.Controls.Add(Me.lblProfile)
        Me.Controls.Add(Me.trkProfile)
        Me.Controls.Add(Me.chkExpertDisplay)
        Me.Controls.Add(Me.chkMultiMeasurement)
        Me.Controls.Add(Me.cmbUnits)
        Me.Controls.Add(Me.chkAutoPLY)
        Me.Controls.Add(Me.grpDefaultDistance)
        Me.Controls.Add(Me.chkAutoProgramEnd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkAutoMeasureStart)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.grpDefaultDistance.ResumeLayout(false)
        Me.grpDefaultDistance.PerformLayout
        CType(Me.trkProfile,System.ComponentModel.ISupportInitialize).EndInit
        Me.grpFullScreen.ResumeLayout(false)
        Me.grpFullScreen.PerformLayout
        Me.grp_Quality.ResumeLayout(false)
        Me.grp_Quality.PerformLayout
        Me.grp_BalanceBoard.ResumeLayout(false)
        Me.grp_BalanceBoard.PerformLayout
        Me.grpVideo.ResumeLayout(false)
        Me.grpVideo.PerformLayout
        Me.grpCombine.ResumeLayout(false)
        Me.grpCombine.PerformLayout
        Me.grpSpeedDelay.ResumeLayout(false)
        Me.grpSpeedDelay.PerformLayout
        Me.SideCam_Rahmen.ResumeLayout(false)
        Me.SideCam_Rahmen.PerformLayout
        Me.Podocam_Rahmen.ResumeLayout(false)
        Me.Podocam_Rahmen.PerformLayout
        Me.grpCamResolution.ResumeLayout(false)
        Me.grpCamResolution.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkAutoMeasureStart As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents chkAutoProgramEnd As System.Windows.Forms.CheckBox
    Friend WithEvents grpDefaultDistance As System.Windows.Forms.GroupBox
    Friend WithEvents txtDistanceMax2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDistanceMin2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDistanceMax1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDistanceMin1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAutoPLY As System.Windows.Forms.CheckBox
    Private WithEvents cmbUnits As System.Windows.Forms.ComboBox
    Friend WithEvents DirectorySearcher As System.DirectoryServices.DirectorySearcher
    Friend WithEvents chkMultiMeasurement As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpertDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents trkProfile As System.Windows.Forms.TrackBar
    Friend WithEvents lblProfile As System.Windows.Forms.Label
    Friend WithEvents chkPLYtoClient As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSmoothing As System.Windows.Forms.CheckBox
    Friend WithEvents Smooth_lbl As System.Windows.Forms.Label
    Friend WithEvents txtSmoothCount As System.Windows.Forms.TextBox
    Friend WithEvents chkShowAdvanceVollbild As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowFlash As System.Windows.Forms.CheckBox
    Friend WithEvents txtAutoStart As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpFullScreen As System.Windows.Forms.GroupBox
    Friend WithEvents chkFlash As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAutoBMIDisplay As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoBMIReport As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPromille As System.Windows.Forms.TextBox
    Friend WithEvents chkSaveR3D As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveNote As System.Windows.Forms.CheckBox
    Friend WithEvents chkMirror As System.Windows.Forms.CheckBox
    Friend WithEvents grp_Quality As System.Windows.Forms.GroupBox
    Friend WithEvents rdo_Quality_100 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_Quality_25 As System.Windows.Forms.RadioButton
    Friend WithEvents rdo_Quality_50 As System.Windows.Forms.RadioButton
    Friend WithEvents grp_BalanceBoard As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseBalanceBoard As System.Windows.Forms.CheckBox
    Friend WithEvents cog_Sensibility As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents grpVideo As System.Windows.Forms.GroupBox
    Friend WithEvents btn75FPS As System.Windows.Forms.RadioButton
    Friend WithEvents btn15FPS As System.Windows.Forms.RadioButton
    Friend WithEvents btn30fps As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtRecordTime As System.Windows.Forms.TextBox
    Friend WithEvents grpCombine As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseCombine As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCombineYFaktor As System.Windows.Forms.TextBox
    Friend WithEvents txtCombineXFaktor As System.Windows.Forms.TextBox
    Friend WithEvents chkFlip As System.Windows.Forms.CheckBox
    Friend WithEvents grpSpeedDelay As System.Windows.Forms.GroupBox
    Friend WithEvents lblCombine As System.Windows.Forms.Label
    Friend WithEvents txtCombineLoop As System.Windows.Forms.TextBox
    Friend WithEvents lblDepths As System.Windows.Forms.Label
    Friend WithEvents txtDepthsLoop As System.Windows.Forms.TextBox
    Friend WithEvents lblFrameReady As System.Windows.Forms.Label
    Friend WithEvents txtFrameReadyLoop As System.Windows.Forms.TextBox
    Friend WithEvents btn_PLYViewerSettings As System.Windows.Forms.Button
    Friend WithEvents chkVideo4zu3 As System.Windows.Forms.CheckBox
    Friend WithEvents SideCam_Rahmen As System.Windows.Forms.GroupBox
    Friend WithEvents SideCamList As System.Windows.Forms.ListBox
    Friend WithEvents Podocam_Rahmen As System.Windows.Forms.GroupBox
    Friend WithEvents PodoCamList As System.Windows.Forms.ListBox
    Friend WithEvents chkSideCam As System.Windows.Forms.CheckBox
    Friend WithEvents chkPodoCam As System.Windows.Forms.CheckBox
    Friend WithEvents grpCamResolution As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CamHeight As System.Windows.Forms.TextBox
    Friend WithEvents CamWidth As System.Windows.Forms.TextBox
    Friend WithEvents chkAskBefore As System.Windows.Forms.CheckBox
End Class
