''' <summary>
''' Shows the log that LorbeNix_log writes, read-only; empty while there is no log.
''' </summary>
Public Class ckilog

    Private Sub ckilog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If System.IO.File.Exists("\Program Files\LorbeNix\LorbeNixlog.txt") Then
            Me.LogText.Text = System.IO.File.ReadAllText("\Program Files\LorbeNix\LorbeNixlog.txt", System.Text.Encoding.Unicode)
        Else
            Me.LogText.Text = ""
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub
End Class
