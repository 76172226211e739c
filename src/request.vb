''' <summary>
''' The yes/no question. The caller puts its question into Msg2 and Msg, shows the form with
''' ShowDialog and reads YN: "Y" after 確定, "N" after 取消 or any other close.
''' </summary>
Public Class request

    Private Sub btnY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnY.Click
        YN.Text = "Y"
        Me.Close()
    End Sub

    Private Sub btnN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnN.Click
        YN.Text = "N"
        Me.Close()
    End Sub
End Class
