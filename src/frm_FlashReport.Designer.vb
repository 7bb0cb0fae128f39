<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_FlashReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_FlashReport))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TimerClipboard = New System.Windows.Forms.Timer(Me.components)
        Me.Flash = New AxShockwaveFlashObjects.AxShockwaveFlash()
        Me.txtTextAnzeige = New System.Windows.Forms.Label()
        CType(Me.Flash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Image = Global.BodyScanV2.My.Resources.Resources.Alert05
        Me.btnExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExit.Location = New System.Drawing.Point(824, 433)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(103, 45)
        Me.btnExit.TabIndex = 18
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnExit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'TimerClipboard
        '
        Me.TimerClipboard.Enabled = True
        Me.TimerClipboard.Interval = 1000
        '
        'Flash
        '
        Me.Flash.Enabled = True
        Me.Flash.Location = New System.Drawing.Point(373, 60)
        Me.Flash.Margin = New System.Windows.Forms.Padding(4)
        Me.Flash.Name = "Flash"
        Me.Flash.OcxState = CType(resources.GetObject("Flash.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Flash.Size = New System.Drawing.Size(129, 126)
        Me.Flash.TabIndex = 19
        '
        'txtTextAnzeige
        '
        Me.txtTextAnzeige.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTextAnzeige.BackColor = System.Drawing.Color.SlateGray
        Me.txtTextAnzeige.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTextAnzeige.Location = New System.Drawing.Point(188, 334)
        Me.txtTextAnzeige.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.txtTextAnzeige.Name = "txtTextAnzeige"
        Me.txtTextAnzeige.Size = New System.Drawing.Size(235, 117)
        Me.txtTextAnzeige.TabIndex = 20
        Me.txtTextAnzeige.Text = "txtTextAnzeige"
        Me.txtTextAnzeige.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_FlashReport
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.ClientSize = New System.Drawing.Size(943, 549)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtTextAnzeige)
        Me.Controls.Add(Me.Flash)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_FlashReport"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Flash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents TimerClipboard As System.Windows.Forms.Timer
    Friend WithEvents Flash As AxShockwaveFlashObjects.AxShockwaveFlash
    Friend WithEvents txtTextAnzeige As System.Windows.Forms.Label
End Class
