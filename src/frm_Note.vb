''' <summary>
''' Shows a note form whose OK button simply closes it.
''' </summary>
Public Class frm_Note

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Me.Close()
    End Sub

    Private Sub frm_Note_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
