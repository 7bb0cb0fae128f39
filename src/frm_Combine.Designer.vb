<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Combine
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picCombine = New System.Windows.Forms.PictureBox()
        CType(Me.picCombine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picCombine
        '
        Me.picCombine.BackColor = System.Drawing.Color.Black
        Me.picCombine.Location = New System.Drawing.Point(0, 0)
        Me.picCombine.Name = "picCombine"
        Me.picCombine.Size = New System.Drawing.Size(512, 424)
        Me.picCombine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCombine.TabIndex = 0
        Me.picCombine.TabStop = False
        '
        'frm_Combine
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(512, 424)
        Me.Controls.Add(Me.picCombine)
        Me.Name = "frm_Combine"
        Me.Text = "Combine"
        CType(Me.picCombine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picCombine As System.Windows.Forms.PictureBox
End Class
