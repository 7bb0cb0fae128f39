' Stand-in for the Shockwave Flash ActiveX control (AxShockwaveFlashObjects). There is neither
' COM nor a Flash player here: the control keeps the movie it is given, shows that file's name
' and plays nothing.
Imports System.ComponentModel

Namespace AxShockwaveFlashObjects

    Public Class AxShockwaveFlash
        Inherits Label
        Implements ISupportInitialize

        Private MovieFile As String = ""

        Public Property OcxState As AxHost.State

        Public Property Movie As String
            Get
                Return MovieFile
            End Get
            Set(value As String)
                MovieFile = value
                Text = IO.Path.GetFileName(value.Replace("\"c, "/"c))
            End Set
        End Property

        Public Sub Play()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
